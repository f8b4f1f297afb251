Namespace My.Resources
    ''' <summary>
    ''' The project's pictures that fAuto's buttons show. No art is drawn for the add-in, so each
    ''' picture is empty (Nothing) and the buttons show their text only.
    ''' </summary>
    Friend Module Resources
        Friend ReadOnly Property ExchangeFolder As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property

        Friend ReadOnly Property OpenFolder As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property

        Friend ReadOnly Property folder_delete As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
    End Module
End Namespace
