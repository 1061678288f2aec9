' Plain record of one field's index, page, column, group and detected type.
Namespace GalviNor.GarviLia
Public Class DataField
    Public Index As Integer
    Public Page As Integer
    Public Column As Integer
    Public GroupRow As Integer
    Public Group As Integer
    Public DataType As Integer
End Class
End Namespace
