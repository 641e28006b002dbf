' Stands in for AxMSMask, the Windows Forms wrapper of the VB6 Microsoft Masked Edit ActiveX
' control (MSMASK32.OCX), and for the AxMaskEdBoxArray library the start form imports. The box is
' a MaskedTextBox; its mask comes from the OcxState the form's designer reads from the form's
' resources, where it is an EstadoMascara holding the VB6 mask (as "##/##/####").
Namespace AxMSMask

    Public Class AxMaskEdBox
        Inherits System.Windows.Forms.MaskedTextBox
        Implements System.ComponentModel.ISupportInitialize

        ' VB6 mask characters and the MaskedTextBox ones they become; any other character is a
        ' literal, shown as written.
        Private Const cMascaraVB6 As String = "#9?Aa&C<>"
        Private Const cMascaraNet As String = "09LAa&C<>"

        Private mEstado As System.Windows.Forms.AxHost.State

        ''' <summary>VB6's KeyPress: setting keyAscii to 0 drops the key.</summary>
        Public Event KeyPressEvent(ByVal sender As Object, ByVal e As MaskEdBoxEvents_KeyPressEvent)

        Public Property ContainingControl As System.Windows.Forms.ContainerControl

        Public Property OcxState As System.Windows.Forms.AxHost.State
            Get
                Return mEstado
            End Get
            Set(ByVal value As System.Windows.Forms.AxHost.State)
                mEstado = value
                If TypeOf value Is EstadoMascara Then Mask = ConverteMascara(CType(value, EstadoMascara).Mascara)
            End Set
        End Property

        ''' <summary>
        ''' VB6's Text (the wrapper renames it): literals and the prompts of the empty places
        ''' ("__/__/____"), which Mono's MaskedTextBox.Text leaves out.
        ''' </summary>
        Public Property CtlText As String
            Get
                If MaskedTextProvider Is Nothing Then Return Text
                Return MaskedTextProvider.ToString(True, True)
            End Get
            Set(ByVal value As String)
                Text = value
            End Set
        End Property

        ''' <summary>VB6's default property, Text again.</summary>
        Public Property defaultText As String
            Get
                Return CtlText
            End Get
            Set(ByVal value As String)
                CtlText = value
            End Set
        End Property

        Public Property SelStart As Integer
            Get
                Return SelectionStart
            End Get
            Set(ByVal value As Integer)
                SelectionStart = value
            End Set
        End Property

        Public Property SelLength As Integer
            Get
                Return SelectionLength
            End Get
            Set(ByVal value As Integer)
                SelectionLength = value
            End Set
        End Property

        Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
            Dim lEvento As New MaskEdBoxEvents_KeyPressEvent(AscW(e.KeyChar))
            RaiseEvent KeyPressEvent(Me, lEvento)
            If lEvento.keyAscii = 0 Then e.Handled = True Else MyBase.OnKeyPress(e)
        End Sub

        Private Shared Function ConverteMascara(ByVal pMascara As String) As String
            Dim lMascara As New System.Text.StringBuilder
            Dim i As Integer = 0
            Do While i < pMascara.Length
                Dim lPosicao As Integer = cMascaraVB6.IndexOf(pMascara(i))
                If lPosicao >= 0 Then
                    lMascara.Append(cMascaraNet(lPosicao))
                Else
                    ' "\x" in VB6 is the literal x, as it is here.
                    If pMascara(i) = "\"c AndAlso i + 1 < pMascara.Length Then i += 1
                    lMascara.Append("\"c).Append(pMascara(i))
                End If
                i += 1
            Loop
            Return lMascara.ToString()
        End Function

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

    End Class

    Public Class MaskEdBoxEvents_KeyPressEvent
        Public keyAscii As Short

        Public Sub New(ByVal keyAscii As Short)
            Me.keyAscii = keyAscii
        End Sub
    End Class

    ''' <summary>
    ''' The OcxState of a masked box: the VB6 mask. A form's .resx stores it as the mask text,
    ''' which the converter turns back into the state.
    ''' </summary>
    <System.ComponentModel.TypeConverter(GetType(EstadoMascara.Conversor))>
    Public Class EstadoMascara
        Inherits System.Windows.Forms.AxHost.State

        Public ReadOnly Mascara As String

        Public Sub New(ByVal pMascara As String)
            MyBase.New(Nothing, 0, False, Nothing)
            Mascara = pMascara
        End Sub

        Public Class Conversor
            Inherits System.ComponentModel.TypeConverter

            Public Overrides Function ConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
                Return New EstadoMascara(CStr(value))
            End Function
        End Class
    End Class

End Namespace

' The start form imports these two; nothing of them is used.
Namespace AxMaskEdBoxArray

    Public Class AxMaskEdBox
    End Class

    Public Class AxMaskEdBoxProp
    End Class

End Namespace
