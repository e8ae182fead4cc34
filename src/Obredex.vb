Namespace Global.Obredex
    ''' <summary>
    ''' Turns an enum into a two-column lookup table; for MutabakatStates the rows are (0,
    ''' Cevaplanmadi), (1, Mutabik) and (2, MutabikDegil).
    ''' </summary>
    Public Class Convert
        ''' <summary>One row for each value of the enum: ID is its number, NAME its name.</summary>
        Public Function EnumToDatatable(enumType As Type) As DataTable
            Dim dt As New DataTable
            dt.Columns.Add("ID", GetType(Integer))
            dt.Columns.Add("NAME", GetType(String))
            For Each value In [Enum].GetValues(enumType)
                ' Rows follow GetValues, which sorts by the unsigned size of the values; CInt
                ' throws OverflowException for an enum value outside Integer's range.
                dt.Rows.Add(CInt(value), [Enum].GetName(enumType, value))
            Next
            Return dt
        End Function
    End Class
End Namespace

Namespace Global.Obredex.Enums
    ''' <summary>
    ''' These numbers are what the state lookup offers as ID; the tests expect 1 (Mutabik) to be
    ''' stored as the chosen status.
    ''' </summary>
    Public Enum MutabakatStates
        Cevaplanmadi = 0
        Mutabik = 1
        MutabikDegil = 2
    End Enum
End Namespace

Namespace Global.Obredex.Editors
    Public Class Messages
        Public ReadOnly AskSave As String = "Kaydetmek istediğinize emin misiniz?"
        Public ReadOnly AskDelete As String = "Silmek istediğinize emin misiniz?"
        Public ReadOnly Saved As String = "Kayıt yapıldı."
        Public ReadOnly Deleted As String = "Kayıt silindi."
        ''' <summary>
        ''' Used as the caption of every box that this instance shows.
        ''' </summary>
        Private ReadOnly Baslik As String

        Public Sub New(baslik As String)
            Me.Baslik = baslik
        End Sub

        Public Sub Mesaj(metin As String, uyari As Boolean)
            MessageBox.Show(metin, Baslik, MessageBoxButtons.OK, If(uyari, MessageBoxIcon.Warning, MessageBoxIcon.Information))
        End Sub

        ''' <summary>OK when the user agrees; hayirSecili makes Cancel the default button.</summary>
        Public Function Sor(soru As String, hayirSecili As Boolean) As DialogResult
            ' Closing the box without pressing a button also returns Cancel, so only OK counts as
            ' agreement.
            Return MessageBox.Show(soru, Baslik, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, If(hayirSecili, MessageBoxDefaultButton.Button2, MessageBoxDefaultButton.Button1))
        End Function

        Public Sub Hata(ex As Exception)
            ' Only the message is shown, with no inner exception or stack trace.
            MessageBox.Show(ex.Message, Baslik, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Sub
    End Class
End Namespace

Namespace Global.Obredex.Data.PrileZo.Models
    ''' <summary>
    ''' FIRMAKOD is read once, when the class is first used; a missing FirmaKod key leaves it
    ''' Nothing.
    ''' </summary>
    Public Class Mutabakat
        ''' <summary>The current firm's code, from the program's settings.</summary>
        Public Shared ReadOnly Property FIRMAKOD As String = ConfigurationManager.AppSettings("FirmaKod")
    End Class
End Namespace
