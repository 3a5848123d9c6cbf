Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up the images of My/Resources.resx.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("File_Hash_Digest.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property BackGround() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BackGround"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CalcHash() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CalcHash"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Glossy_Black() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Glossy_Black"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Glossy_Dark_Grey() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Glossy_Dark_Grey"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Gradient_1_Grey() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Gradient_1_Grey"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Gradient_2_Grey() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Gradient_2_Grey"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Import() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Import"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refresh1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Refresh1"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Save() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Save"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SortAscend() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SortAscend"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SortDescend() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SortDescend"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TelroNo100a() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TelroNo100a"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _Stop() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_Stop"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
