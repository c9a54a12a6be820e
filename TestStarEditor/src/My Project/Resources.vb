Namespace My.Resources

    ''' <summary>
    ''' The program's pictures, embedded as plain manifest resources. state is a blank 64x64
    ''' placeholder for the missing art.
    ''' </summary>
    Friend Module Resources

        Friend ReadOnly Property state() As System.Drawing.Bitmap
            Get
                Return New System.Drawing.Bitmap(GetType(Resources).Assembly.GetManifestResourceStream("state.png"))
            End Get
        End Property

    End Module

End Namespace
