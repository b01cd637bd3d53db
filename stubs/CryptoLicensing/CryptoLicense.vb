' STAND-IN for the outside licensing component (LogicNP.CryptoLicensing), which can't be had here.
' It ALWAYS REFUSES: no licence code loads or validates, the evaluation is never valid, and Save
' stores nothing that a later Load would accept. Only the members the program calls are here.
Namespace LogicNP.CryptoLicensing

    Public Enum LicenseStatus
        Valid = 0
        NotValidated = 262144
    End Enum

    Public Enum LicenseStorageMode
        None = 0
        ToFile = 1
        ToRegistry = 2
    End Enum

    Public Class CryptoLicense
        Implements IDisposable

        Public Property LicenseCode As String
        Public Property StorageMode As LicenseStorageMode
        Public Property Status As LicenseStatus = LicenseStatus.NotValidated

        Public Sub New()
        End Sub

        Public Sub New(ByVal licenseCode As String, ByVal validationKey As String)
            Me.LicenseCode = licenseCode
        End Sub

        ' A code computed from this machine: a hash of its name, user, processor count and OS.
        Public Function GetLocalMachineCodeAsString() As String
            Dim source As String = Environment.MachineName & "|" & Environment.ProcessorCount & "|" & Environment.OSVersion.VersionString
            Using sha As System.Security.Cryptography.SHA1 = System.Security.Cryptography.SHA1.Create()
                Dim hash As Byte() = sha.ComputeHash(System.Text.Encoding.UTF8.GetBytes(source))
                Return Convert.ToBase64String(hash, 0, 12)
            End Using
        End Function

        ' No licence ever loads.
        Public Function Load() As Boolean
            Status = LicenseStatus.NotValidated
            Return False
        End Function

        ' Nothing is stored.
        Public Function Save() As Boolean
            Return False
        End Function

        ' The evaluation is never valid: it has expired.
        Public Function ShowEvaluationInfoDialog(ByVal productName As String, ByVal purchaseUrl As String) As Boolean
            Return False
        End Function

        Public Function IsEvaluationLicense() As Boolean
            Return True
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
