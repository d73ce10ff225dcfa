Namespace My.Resources
    
    ''' <summary>
    ''' Strongly typed access to the images in Resources.resx: salir_n and salir_p, the normal and
    ''' pressed faces of the cerrar button.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Horario_Alumnos.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property
        
        Friend ReadOnly Property salir_n() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("salir_n"), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property salir_p() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("salir_p"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
