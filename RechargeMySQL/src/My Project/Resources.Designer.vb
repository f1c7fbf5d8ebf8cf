Namespace My.Resources

    ''' <summary>The project's images (My.Resources.Resources.X), read from Resources.resx.</summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("RechargeMySQL.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property CreditSearch() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CreditSearch", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DailyStatement() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DailyStatement", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DebitSearch() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DebitSearch", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Document_Cancel() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Document_Cancel", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Document_Delete() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Document_Delete", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Export() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Export", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MarkRead() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MarkRead", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Statement() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Statement", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
