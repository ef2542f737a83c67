Namespace My.Resources

    ''' <summary>The program's images, embedded from the Resources folder.</summary>
    Friend Module Resources
        ''' <summary>The DBServer wizard's picture (a blank placeholder).</summary>
        Friend ReadOnly Property Server() As Bitmap
            Get
                Return New Bitmap(GetType(Resources).Assembly.GetManifestResourceStream("Server.png"))
            End Get
        End Property
    End Module

End Namespace
