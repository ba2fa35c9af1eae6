Namespace My.Resources

    ''' <summary>
    ''' The images of My Project/Resources.resx (the manifest resource PropertyTaxCollection.Resources).
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("PropertyTaxCollection.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property access_add_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("access_add_16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property folder_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("folder_16"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
