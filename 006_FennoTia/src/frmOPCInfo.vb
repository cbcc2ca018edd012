Public Class frmOPCInfo

    ' Fills the boxes from one read of an OPC item (value, timestamp, quality, error text).
    Public Sub Zeigen(ByVal Wert As String, ByVal Zeit As String, ByVal Qualität As String, ByVal Fehler As String)
        valueTextBox.Text = Wert : timestampTextBox.Text = Zeit : qualityTextBox.Text = Qualität : exceptionTextBox.Text = Fehler
    End Sub
End Class
