' Frees the form's component container on explicit disposal, then always hands disposal on to the
' base Form, even if that step throws.
Partial Public Class DBUtility
    Inherits System.Windows.Forms.Form

#Region " Components "

#End Region

#Region " Dispose "

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Skipped when called from finalization (disposing False) or when no component
            ' container was ever created.
            If disposing AndAlso Not components Is Nothing Then
                components.Dispose()
            End If

        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

End Class
