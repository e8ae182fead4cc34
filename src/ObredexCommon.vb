Namespace Global.ObredexCommon
    Public Class MutabakatBaglanti
        ''' <summary>The cloud database, from the program's settings.</summary>
        Public Shared ReadOnly Property BulutConnectionString As String = ConfigurationManager.ConnectionStrings("Bulut").ConnectionString

        ''' <summary>The table's name as the cloud server addresses it.</summary>
        Public Shared Function Tablo(ad As String) As String
            Return "dbo." & ad
        End Function
    End Class

    Public Class Islemler
        Public Const ApplicationName As String = "BelraRa"
    End Class
End Namespace
