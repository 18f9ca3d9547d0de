Namespace My.Resources

    ''' <summary>
    ''' The images of Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Friend ReadOnly Property ResourceManager As New Global.System.Resources.ResourceManager("BelveTia.Resources", GetType(Resources).Assembly)

        Friend ReadOnly Property UserManual As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("UserManual"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property LanreFen_HybridMeasurement As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LanreFen_HybridMeasurement"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Schreiben As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Schreiben"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SchreibenRed As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SchreibenRed"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Wait As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Wait"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WaitGreen As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("WaitGreen"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Read As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Read"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ReadRed As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ReadRed"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ReadGreen As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ReadGreen"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Hexagon_MI_RGB_hires As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Hexagon_MI_RGB_hires"), Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
