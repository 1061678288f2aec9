Namespace App.Forms
Partial Friend Class SearchReplaceForm
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナーで必要です"
    Public WithEvents lblOutput As System.Windows.Forms.Label
#End Region

End Class
End Namespace
