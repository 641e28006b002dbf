' Stands in for the Microsoft Comm Control (MSCOMM32.OCX, serial port ActiveX): MSCommLib.MSComm
' with the members the program calls, over System.IO.Ports.SerialPort, and its designer wrapper
' AxMSCommLib.AxMSComm. With no such port, PortOpen = True throws as opening the port does.
Namespace MSCommLib

    Public Class MSComm

        Private ReadOnly lPorta As New System.IO.Ports.SerialPort

        ''' <summary>Port number n is the port COMn.</summary>
        Public WriteOnly Property CommPort As Short
            Set(ByVal value As Short)
                lPorta.PortName = "COM" & value
            End Set
        End Property

        ''' <summary>"baud,parity,data bits,stop bits", as "9600,n,8,1".</summary>
        Public WriteOnly Property Settings As String
            Set(ByVal value As String)
                Dim lPartes() As String = Split(value, ",")
                lPorta.BaudRate = CInt(lPartes(0))
                lPorta.Parity = CType(InStr("noems", LCase(lPartes(1))) - 1, System.IO.Ports.Parity)
                lPorta.DataBits = CInt(lPartes(2))
                lPorta.StopBits = If(lPartes(3) = "1.5", System.IO.Ports.StopBits.OnePointFive, CType(CInt(lPartes(3)), System.IO.Ports.StopBits))
            End Set
        End Property

        ''' <summary>Characters that Input reads at a time; 0 reads the whole receive buffer.</summary>
        Public Property InputLen As Short

        Public Property PortOpen As Boolean
            Get
                Return lPorta.IsOpen
            End Get
            Set(ByVal value As Boolean)
                If value Then lPorta.Open() Else lPorta.Close()
            End Set
        End Property

        ''' <summary>Characters waiting in the receive buffer; setting it to 0 empties the buffer.</summary>
        Public Property InBufferCount As Short
            Get
                Return CShort(lPorta.BytesToRead)
            End Get
            Set(ByVal value As Short)
                lPorta.DiscardInBuffer()
            End Set
        End Property

        Public ReadOnly Property Input As Object
            Get
                Dim lTexto(If(InputLen = 0, lPorta.BytesToRead, Math.Min(InputLen, lPorta.BytesToRead)) - 1) As Char
                Return New String(lTexto, 0, lPorta.Read(lTexto, 0, lTexto.Length))
            End Get
        End Property

        Public WriteOnly Property Output As Object
            Set(ByVal value As Object)
                lPorta.Write(CStr(value))
            End Set
        End Property

    End Class

End Namespace

Namespace AxMSCommLib

    ''' <summary>
    ''' The control a form's designer places. Like MSComm it shows nothing at run time; OcxState
    ''' holds the state the designer saved in the form's resources.
    ''' </summary>
    Public Class AxMSComm
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Public Property OcxState As AxHost.State

        Public Sub New()
            Visible = False
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace
