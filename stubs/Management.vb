' Stands in for System.Management (WMI), which does not run under Mono: the class
' Win32_LogicalDisk, answered from this host's mounted file systems. The file system holding the
' working folder, where the program's "C:\..." names land, is C:; the others follow from D:.
Namespace Management

    Public Class ManagementClass

        Private ReadOnly lClasse As String

        Public Sub New(ByVal path As String)
            lClasse = path
        End Sub

        Public Function GetInstances() As ManagementObjectCollection
            If lClasse <> "Win32_LogicalDisk" Then Throw New NotSupportedException("Classe WMI não disponível: " & lClasse)
            Dim lDiscos As New List(Of System.IO.DriveInfo)(System.IO.DriveInfo.GetDrives())
            Dim lAtual As System.IO.DriveInfo = Nothing
            For Each lDisco In lDiscos
                If (Environment.CurrentDirectory & "/").StartsWith(lDisco.Name.TrimEnd("/"c) & "/") AndAlso (lAtual Is Nothing OrElse lDisco.Name.Length > lAtual.Name.Length) Then lAtual = lDisco
            Next
            lDiscos.Remove(lAtual)
            lDiscos.Insert(0, lAtual)
            Dim lInstancias As New ManagementObjectCollection
            For Each lDisco In lDiscos
                Dim lObjeto As New ManagementObject
                lObjeto.Properties.Add("Name", New PropertyData With {.Value = Chr(Asc("C") + lInstancias.Count) & ":"})
                ' System.IO.DriveType numbers the kinds of disk as Win32_LogicalDisk's DriveType does.
                lObjeto.Properties.Add("DriveType", New PropertyData With {.Value = CUInt(lDisco.DriveType)})
                lObjeto.Properties.Add("FreeSpace", New PropertyData With {.Value = CULng(lDisco.AvailableFreeSpace)})
                lObjeto.Properties.Add("Size", New PropertyData With {.Value = CULng(lDisco.TotalSize)})
                ' A mounted file system shows no volume serial number here.
                lObjeto.Properties.Add("VolumeSerialNumber", New PropertyData With {.Value = ""})
                lInstancias.Add(lObjeto)
            Next
            Return lInstancias
        End Function

    End Class

    Public Class ManagementObjectCollection
        Inherits List(Of ManagementObject)
    End Class

    Public Class ManagementObject

        Public ReadOnly Property Properties As New Dictionary(Of String, PropertyData)(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                Return Properties(propertyName).Value
            End Get
        End Property

    End Class

    Public Class PropertyData
        Public Property Value As Object
    End Class

End Namespace
