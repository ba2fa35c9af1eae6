Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraReports.Parameters

''' <summary>
''' Lists every saved address change (Data.ChangedAddress, the ChangedAddresses table) under the
''' Municipality parameter ("Municipality, County", from modReports.FillParameters).
''' </summary>
Public Class AddressChangeReport
    Inherits XtraReport

    Public Sub New()
        MyBase.New()

        Dim Municipality As New Parameter
        Municipality.Name = "Municipality"
        Parameters.Add(Municipality)
        ' Filled here too, so a direct print (which skips the preview's FillParameters) names it.
        FillParameters(Me)

        ' Read through the XPO session that modDatabase.InitXpo opens at program start.
        DataSource = New DevExpress.Xpo.XPCollection(Of Data.ChangedAddress)(DevExpress.Xpo.XpoDefault.Session)
    End Sub

End Class
