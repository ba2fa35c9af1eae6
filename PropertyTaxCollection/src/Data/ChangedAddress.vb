' Holds one before-and-after record of a parcel's owner name, mailing address and physical address
' in the XPO-mapped ChangedAddresses table, and joins each side's city, state and zip into one
' display line.
Imports DevExpress.Xpo

Namespace Data
<Persistent("ChangedAddresses")> _
Public Class ChangedAddress
    Inherits XPLiteObject

    ''' <summary>
    ''' Serves as the table's key, since XPLiteObject adds no key column of its own.
    ''' </summary>
    <Key()> Public AddressChangeId As Integer
    Public ParcelNumber As String
    Public OldLastName As String
    Public OldFirstName As String
    Public OldAddress1 As String
    Public OldAddress2 As String
    Public OldCity As String
    Public OldState As String
    Public OldZip As String
    Public OldPhysicalAddress As String
    Public NewLastName As String
    Public NewFirstName As String
    Public NewAddress1 As String
    Public NewAddress2 As String
    Public NewCity As String
    Public NewState As String
    Public NewZip As String
    Public NewPhysicalAddress As String
    Public [Date] As Date

    ReadOnly Property OldCityStateZip() As Object
        Get
            ' Returns Nothing only when all three parts are empty; if any part is set, the others
            ' still format, so City "Reno" alone gives "Reno,  ".
            If String.IsNullOrEmpty(OldCity) And _
               String.IsNullOrEmpty(OldState) And _
               String.IsNullOrEmpty(OldZip) Then Return Nothing

            Return String.Format("{0}, {1} {2}", OldCity, OldState, OldZip)
        End Get
    End Property

    ReadOnly Property NewCityStateZip() As Object
        Get
            ' Follows the same empty-part rule as OldCityStateZip.
            If String.IsNullOrEmpty(NewCity) And _
               String.IsNullOrEmpty(NewState) And _
               String.IsNullOrEmpty(NewZip) Then Return Nothing

            Return String.Format("{0}, {1} {2}", NewCity, NewState, NewZip)
        End Get
    End Property
End Class
End Namespace
