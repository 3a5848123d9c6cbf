Imports Xunit.Abstractions
Imports Xunit.Sdk

''' <summary>Test helper: runs a class's tests in the order of their names.</summary>
Public Class clsByName
    Implements ITestCaseOrderer

    Public Function OrderTestCases(Of TTestCase As ITestCase)(testCases As IEnumerable(Of TTestCase)) As IEnumerable(Of TTestCase) Implements ITestCaseOrderer.OrderTestCases
        Return testCases.OrderBy(Function(t) t.TestMethod.Method.Name, StringComparer.Ordinal)
    End Function
End Class
