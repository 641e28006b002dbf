' Declares the button and group box fields of the partial MovimentoDiario form, for use across the
' class.
Imports StdFormat

Partial Public Class MovimentoDiario
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a new control to a
    ''' field moves those handlers to it.
    ''' </summary>
    Public WithEvents btnSair As System.Windows.Forms.Button
    Public WithEvents grbMove As System.Windows.Forms.GroupBox
    Public WithEvents btnProximo As System.Windows.Forms.Button
    Public WithEvents btnAnterior As System.Windows.Forms.Button
    Public WithEvents btnPrimeiro As System.Windows.Forms.Button
    Public WithEvents btnUltimo As System.Windows.Forms.Button
End Class
