Imports CommonLibrary

''' <summary>
''' A short tour of CommonLibrary: a few conversions, the user name, and the z-order of the
''' display's visible titled top-level windows.
''' </summary>
Module Program
    Sub Main()
        Console.WriteLine("User:            " & modCommon.FindUserName())
        Console.WriteLine("Column 28:       " & modCommon.Integer2AlphaSuffix(28))
        Console.WriteLine("255 in hex:      " & modCommon.Dec2Hex(255, True))
        Console.WriteLine("MD5 of ""hello"": " & modCommon.HashString("hello"))
        Dim hWnd As IntPtr = modCommonAPIs.GetTopWindow(IntPtr.Zero)
        Do While hWnd <> IntPtr.Zero
            Dim sTitle As New Text.StringBuilder(256)
            If modCommonAPIs.IsWindowVisible(hWnd) AndAlso modCommonAPIs.GetWindowText(hWnd, sTitle, 255) > 0 Then
                Console.WriteLine("Window " & hWnd.ToString & " """ & sTitle.ToString & """: z-order " & modCommon.ZOrder(hWnd.ToInt32) & ", on top " & modCommon.IsOnTop(hWnd.ToInt32))
            End If
            hWnd = modCommonAPIs.GetWindow(hWnd, modCommonAPIs.GW_HWNDNEXT)
        Loop
    End Sub
End Module
