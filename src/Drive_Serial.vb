''' <summary>
''' Número de série do volume de uma unidade, lido por VerificaHD.
''' </summary>
Public Class Drive_Serial

    Private Declare Function GetVolumeInformation Lib "kernel32" Alias "GetVolumeInformationA" (ByVal lpRootPathName As String, ByVal lpVolumeNameBuffer As String, ByVal nVolumeNameSize As Integer, ByRef lpVolumeSerialNumber As Integer, ByRef lpMaximumComponentLength As Integer, ByRef lpFileSystemFlags As Integer, ByVal lpFileSystemNameBuffer As String, ByVal nFileSystemNameSize As Integer) As Integer

    ''' <summary>
    ''' Série da unidade pUnidade ("C") em decimal com sinal, como VerificaHD a compara; vazio quando
    ''' a unidade não pode ser lida.
    ''' </summary>
    Public Shared Function DriveSerial(ByVal pUnidade As String) As String
        Dim mSerial As Integer
        If GetVolumeInformation(pUnidade & ":\", Nothing, 0, mSerial, 0, 0, Nothing, 0) = 0 Then Return ""
        Return CStr(mSerial)
    End Function

End Class
