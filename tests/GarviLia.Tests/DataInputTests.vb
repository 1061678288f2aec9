Imports System.Reflection
Imports GalviNor.GarviLia
Imports NetOffice.ExcelApi

' The data-input form as btnInputData opens it on a table of the active sheet.
Public Class DataInputTests
    Implements IDisposable

    Private ReadOnly _app As New Application()
    Private ReadOnly _sheet As Worksheet

    Public Sub New()
        _sheet = _app.Workbooks.Add().Worksheets(1)
        Dim custom As Array = New Object() {}
        Call New Addin().OnConnection(_app, Extensibility.ext_ConnectMode.ext_cm_Startup, Nothing, custom)
        _sheet.Range("A1:C3").Value = New Object(,) {{"Name", "Age", "City"}, {"Ann", 31, "Oslo"}, {"Bob", 42, "Rome"}}
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In System.Windows.Forms.Application.OpenForms.OfType(Of FormDataInput)().ToList()
            f.Close()
        Next
    End Sub

    Private Function Open(Optional selected As String = "A2") As FormDataInput
        _sheet.Range(selected).Select()
        Call New Addin().OnAction(New NetOffice.OfficeApi.RibbonControl("btnInputData", Nothing))
        Return System.Windows.Forms.Application.OpenForms.OfType(Of FormDataInput)().Single()
    End Function

    Private Shared Function Boxes(form As FormDataInput) As List(Of String)
        Return form.Controls.Find("GroupBoxInputColumns", True)(0).Controls.OfType(Of RichTextBox)().OrderBy(Function(b) b.TabIndex).Select(Function(b) b.Text).ToList()
    End Function

    <Fact>
    Public Sub TheFormShowsTheSelectedRecordAndMovesBetweenRecords()
        Using answers As New DialogAnswers()
            Dim form = Open("A2")
            Assert.Equal({"Ann", "31", "Oslo"}, Boxes(form))
            form.GetType().GetMethod("ShowNextRow", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, New Object() {Nothing, EventArgs.Empty})
            Assert.Equal({"Bob", "42", "Rome"}, Boxes(form))
            Assert.Empty(answers.Texts)
        End Using
    End Sub
End Class
