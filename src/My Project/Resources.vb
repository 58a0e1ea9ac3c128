Namespace My.Resources
    ' The project's images, embedded by SoundTag.vbproj under their own file names.
    Friend Module Resources
        Friend ReadOnly Property icons8_save_24 As Bitmap
            Get
                Return New Bitmap(GetType(Resources).Assembly.GetManifestResourceStream("icons8_save_24.png"))
            End Get
        End Property
    End Module
End Namespace
