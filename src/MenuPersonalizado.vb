' Runs the background window of the registration program. On load it opens the database, applies
' pending schema and data steps recorded in a version table, and shows a backup dialog. After
' that, each Timer1 tick looks for a request file in the application folder, copies its parameters
' into the shared globals and opens the screen it names as a modal dialog. Main first installs
' runtime workarounds: PreparaGrades hooks every form as it loads, MostraErro takes unhandled
' errors, and a wrapper around Timer1's tick closes the screens an error left open. Load must
' finish its setup before ticks can do useful work, because it creates Conectar, connSGP and the
' connection string that everything else reads. Queued outgoing mail is sent from Timer1, incoming
' mail is checked by TimerEmail, and closing the window or a finish request closes the connections
' and ends the process.
Imports sgp_cadastro.sgp_variaveis_globais
Imports CadastroDLL
Imports System.IO
Imports AxMaskEdBoxArray.AxMaskEdBox
Imports AxMaskEdBoxArray.AxMaskEdBoxProp
Imports OleDb

Partial Friend Class MenuPersonalizado
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Set to 1 by PreparaParaChamarPrograma each time a request is about to be read.
  ''' </summary>
  Dim lFlagCadastro As Short
  ''' <summary>
  ''' Name of the screen the current request asks for, as read by LeSgpCadastroIni. ChamaPrograma
  ''' compares it with fixed names, and an empty value opens nothing. Among the shown paths, only
  ''' the e-mail request clears it between requests.
  ''' </summary>
  Dim lNomePrograma As String
  ''' <summary>
  ''' Becomes True when a request file's Tipo de Operacao entry reads Finaliza SGP. Timer1 then
  ''' disables itself and calls Finaliza. No shown code sets it back to False after Load.
  ''' </summary>
  Dim lFinalizaSGP As Boolean
  ''' <summary>
  ''' lNumero steps from 1 to 4 to pick the spinner character in the title, and wraps to 0 on the
  ''' fourth tick; lNumero2 counts those wraps. For example, after ticks 1–4 lNumero2 is 1, and
  ''' after tick 20 it is 5. When Timer1 sees 5 on a tick with no request file, it resets lNumero2
  ''' to 0 and sends queued mail.
  ''' </summary>
  Dim lNumero, lNumero2 As Integer
  ''' <summary>
  ''' Timing of incoming-mail checks: lHoraInicial marks the last check and lHoraFinal holds the
  ''' current tick's time. Load sets lHoraInicial ten hours back, so the first TimerEmail tick
  ''' already finds 10 hours (600 minutes) elapsed and checks at once for any interval up to that.
  ''' </summary>
  Dim lHoraInicial, lHoraFinal As Date
  ''' <summary>
  ''' Unit of the mail-check interval, read from the INI file. HORA and MINUTO each select a branch
  ''' in TimerEmail_Tick, and NUNCA disables TimerEmail in Load. Any other text leaves the timer
  ''' ticking with no branch taken.
  ''' </summary>
  Dim lTempoEm As String
  ''' <summary>
  ''' Number of lTempoEm units between checks. It is read from the INI file as text and converted to
  ''' Integer, so a value that is not a number throws inside Load's Try.
  ''' </summary>
  Dim lIntervaloTempo As Integer
  ''' <summary>
  ''' One shared instance handles every incoming-mail check that TimerEmail starts.
  ''' </summary>
  Public RecebeEmail As New cRecebeEmail
  ''' <summary>
  ''' Carries the current update step from call to call: LocalizarPrimeiroAtualizar loads its fields
  ''' (Descricao, StringComando, Versao, Ordem), and Alterar writes them back keyed by Versao and
  ''' Ordem.
  ''' </summary>
  Dim VersaoBancoDados As New cVersaoBancoDados
  ''' <summary>
  ''' Holds the queued outgoing message being worked on. ExisteEmailEnviar and LocalizarCodigo load
  ''' it, EnviaEmail reads its sender, recipient, subject and text, and Alterar stores its flags
  ''' keyed by Empresa and Numero.
  ''' </summary>
  Dim EmailEnviado As New cEmailEnviado
  ''' <summary>
  ''' Source connection used only by the PercentualImposto copy routine, which opens it and closes
  ''' it again within the same call.
  ''' </summary>
  Dim ConexaoAzure As New cConexaoAzureMobile
  ''' <summary>
  ''' Holds the last taskbar pop-up created for a GIC notice request; each such request replaces it
  ''' with a new instance.
  ''' </summary>
  Private WithEvents taskbarNotifier3 As TaskBarNotifier

  ''' <summary>
  ''' Windows Forms needs a single-threaded apartment for its UI and COM-based controls. Mono fires a
  ''' timer's tick and hands a key to ProcessCmdKey outside any window's handler, and its ShowDialog
  ''' cleans up nothing when an error leaves it: such an error in a screen Timer1 holds open (Return in
  ''' MovimentoCaixaPista's empty grid) left the screen up as modal and ended the process. Under .NET it
  ''' leaves ShowDialog, which closes the screen, and the tick, whose timer window shows it in the error
  ''' dialog. So here Timer1's tick closes the screens it opened as ShowDialog would (the forms they
  ''' disabled enabled again, off Mono's list of modal forms, the message loop's context of before back)
  ''' and hands the error to OnThreadException.
  ''' </summary>
  <System.STAThread()> _
  Public Shared Sub Main()
    ' Must run before the menu form is created. That way FormAdded reports this form and every
    ' later one, and MostraErro is in place before Application.Run starts the message loop.
    PreparaGrades()
    Dim lMenu As New MenuPersonalizado()
    ' Mono's running message-loop object, read once here. The tick wrapper saves its Context
    ' before each tick and puts it back after an error.
    Dim lExecucao As Object = GetType(System.Windows.Forms.Application).GetNestedType("MWFThread", Reflection.BindingFlags.NonPublic).GetProperty("Current").GetValue(Nothing)
    ' Mono's static list of open modal forms. The same list object is captured here, so each
    ' ToArray inside the wrapper sees the list as it is at that moment.
    Dim lModais As ArrayList = CType(GetType(Form).GetField("modal_dialogs", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing), ArrayList)
    ' The Handles clause wired Timer1_Tick when the form was built. Removing it first makes the
    ' wrapper below the only handler, so the real tick runs once per interval, not twice.
    RemoveHandler lMenu.Timer1.Tick, AddressOf lMenu.Timer1_Tick
    ' The wrapper calls the real tick inside a Try; when the tick returns normally, the wrapper
    ' does nothing more.
    AddHandler lMenu.Timer1.Tick, Sub(pOrigem As Object, pArgumentos As EventArgs)
                                    ' Captured before the tick, because a ShowDialog left by an
                                    ' exception does not put the previous context back.
                                    Dim lContexto As Object = lExecucao.Context
                                    ' Snapshot of the modal screens already open. After an error,
                                    ' only the screens opened during this tick are closed, and
                                    ' dialogs opened before the tick stay.
                                    Dim lAbertas As Object() = lModais.ToArray()
                                    Try
                                      lMenu.Timer1_Tick(pOrigem, pArgumentos)
                                    Catch ex As Exception
                                      ' Newest first, because Reverse walks the screens opposite
                                      ' to their opening order. For example, if the tick opened A
                                      ' and A opened B, B is closed first, which enables A again;
                                      ' then A is closed, which enables the menu.
                                      For Each lTela As Form In lModais.ToArray().Except(lAbertas).Reverse()
                                        ' The forms this screen's ShowDialog disabled. They are
                                        ' enabled again here, as ShowDialog would do on a normal
                                        ' close; otherwise the menu and any outer screen would
                                        ' stay unable to take input.
                                        For Each lDesabilitada As Form In CType(GetType(Form).GetField("disabled_by_showdialog", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(lTela), ArrayList)
                                          lDesabilitada.Enabled = True
                                        Next
                                        ' Removed from Mono's modal list, so Mono no longer counts
                                        ' the screen as an open modal dialog.
                                        lModais.Remove(lTela)
                                        ' Dispose closes the screen's window and frees it.
                                        lTela.Dispose()
                                      Next
                                      ' Restores the message loop's context to what it was before
                                      ' the tick.
                                      lExecucao.Context = lContexto
                                      ' The window system's focus leaves the closed screens first: the dialog is not theirs.
                                      System.Windows.Forms.Application.DoEvents()
                                      ' Raises Application.ThreadException, which MostraErro
                                      ' handles by showing the error dialog. The wrapper then
                                      ' returns normally, and Timer1 keeps ticking.
                                      System.Windows.Forms.Application.OnThreadException(ex)
                                    End Try
                                  End Sub
    ' Runs the message loop until the menu closes. Its Closed handler calls Finaliza, which ends
    ' the process.
    System.Windows.Forms.Application.Run(lMenu)
  End Sub
  ''' <summary>
  ''' Mono's DataGrid, entered, edits its current cell; on an empty list that takes new rows it reads
  ''' the new row, which a read-only grid does not keep (IndexOutOfRange in GetCellBounds). So a
  ''' Focus, key or click that entered an empty grid threw, and in a screen's Load or showing, or from
  ''' a key, ended the screen or the program. Mono tells of each form as it loads, before the form's
  ''' own Load (Application.FormAdded, its own): the form's grids, entered empty and read-only, then
  ''' take no new rows, as MovimentoBomba's grid does, and entered read-only, take the rows their list
  ''' holds. Mono keeps an empty grid's cell on row 0, which CurrentRowIndex reads and a key, from
  ''' ProcessDialogKey before any event, scrolls to (IndexOutOfRange in ScrollToRow): an empty
  ''' read-only grid, while it has the focus, has no current row and no key moves its cell. Under .NET
  ''' there is no such event, nor need.
  ''' </summary>
  Friend Shared Sub PreparaGrades()
    ' Subscribes PreparaControles to Application's non-public static FormAdded event through the
    ' event's add accessor; GetAddMethod(True) also returns non-public accessors. Where the event
    ' does not exist, GetEvent returns Nothing, ?. skips the rest of the call, and nothing is
    ' hooked.
    GetType(System.Windows.Forms.Application).GetEvent("FormAdded", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)?.GetAddMethod(True).Invoke(Nothing, New Object() {New EventHandler(AddressOf PreparaControles)})
    ' Every unhandled UI-thread exception goes to MostraErro, including those the Timer1 wrapper
    ' forwards.
    AddHandler System.Windows.Forms.Application.ThreadException, AddressOf MostraErro
  End Sub
  ''' <summary>
  ''' Walks a form and every control below it, calling itself with each child as sender. Each hook
  ''' is removed before it is added, so a form reported again, or a control reached twice, still
  ''' carries each handler only once.
  ''' </summary>
  Private Shared Sub PreparaControles(ByVal sender As Object, ByVal e As EventArgs)
    ' Returns at once for anything but Mono's message-box form. It is called for every control the
    ' walk reaches, because each child becomes the sender of the recursive call.
    PreparaMensagem(sender)
    For Each lControle As Control In CType(sender, Control).Controls
      ' Focus filtering is set up for every child except the inner controls of a DataGrid. The
      ' grid itself is still prepared as a child of its container, and the form passed in first is
      ' never prepared.
      If Not TypeOf sender Is DataGrid Then PreparaFoco(lControle)
      ' Each grid gets the hooks described on the handlers below. Enter and Leave manage the
      ' empty-grid row, DataSourceChanged handles a rebind and the check-box columns, and
      ' MouseDown and KeyDown toggle check boxes.
      If TypeOf lControle Is DataGrid Then
        RemoveHandler lControle.Enter, AddressOf EntraNaGrade
        AddHandler lControle.Enter, AddressOf EntraNaGrade
        RemoveHandler lControle.Leave, AddressOf SaiDaGrade
        AddHandler lControle.Leave, AddressOf SaiDaGrade
        ' Because of this subscription order, LigaGrade runs before CaixasDaGrade on each
        ' DataSourceChanged.
        RemoveHandler CType(lControle, DataGrid).DataSourceChanged, AddressOf LigaGrade
        AddHandler CType(lControle, DataGrid).DataSourceChanged, AddressOf LigaGrade
        RemoveHandler CType(lControle, DataGrid).DataSourceChanged, AddressOf CaixasDaGrade
        AddHandler CType(lControle, DataGrid).DataSourceChanged, AddressOf CaixasDaGrade
        RemoveHandler lControle.MouseDown, AddressOf MarcaDaGrade
        AddHandler lControle.MouseDown, AddressOf MarcaDaGrade
        RemoveHandler lControle.KeyDown, AddressOf EspacoDaGrade
        AddHandler lControle.KeyDown, AddressOf EspacoDaGrade
      End If
      ' Every combo box gets EsvaziaLista on TextChanged, so emptying its text also clears its
      ' chosen item.
      If TypeOf lControle Is ComboBox Then
        RemoveHandler lControle.TextChanged, AddressOf EsvaziaLista
        AddHandler lControle.TextChanged, AddressOf EsvaziaLista
      End If
      ' Descends into the child, including a grid's own inner controls. Those inner controls skip
      ' PreparaFoco, because in that call the sender is the grid.
      PreparaControles(lControle, e)
    Next
  End Sub
  ''' <summary>
  ''' Runs each time a grid gets the focus, and from LigaGrade after a rebind. Only read-only grids
  ''' with a source are changed; an editable grid keeps Mono's own new-row behaviour.
  ''' </summary>
  Private Shared Sub EntraNaGrade(ByVal sender As Object, ByVal e As EventArgs)
    Dim lGrade As DataGrid = CType(sender, DataGrid)
    If lGrade.ReadOnly AndAlso lGrade.DataSource IsNot Nothing Then
      ' The binding manager for the same source and member the grid shows; its List holds the rows
      ' the grid reads.
      Dim lGerente As CurrencyManager = CType(lGrade.BindingContext(lGrade.DataSource, lGrade.DataMember), CurrencyManager)
      Dim lLista As DataView = TryCast(lGerente.List, DataView)
      ' AllowNew is turned off only while the view is empty. Nothing shown here turns it back on,
      ' so the setting stays with the view after the grid is left.
      If lLista IsNot Nothing AndAlso lLista.Count = 0 Then lLista.AllowNew = False
      ' Rows added to the list while the grid was left are not its rows yet (Edit read past them).
      lGerente.Refresh()
      ' Tested again after Refresh, because the refreshed list may have gained rows; only a list
      ' still empty moves the cell to row -1. For example, a list that was empty when the grid was
      ' left and has 2 rows now keeps the cell on row 0.
      If lLista IsNot Nothing AndAlso lLista.Count = 0 Then LinhaDaGrade(lGrade, True)
    End If
  End Sub
  ''' <summary>
  ''' When the grid loses the focus, the cell goes back to row 0 and the hold ends, so Mono's own
  ''' code finds the state it expects between visits. A grid whose cell is on a real row is left
  ''' alone.
  ''' </summary>
  Private Shared Sub SaiDaGrade(ByVal sender As Object, ByVal e As EventArgs)
    Dim lGrade As DataGrid = CType(sender, DataGrid)
    If lGrade.CurrentCell.RowNumber = -1 Then LinhaDaGrade(lGrade, False)
  End Sub
  ''' <summary>
  ''' First handler of every DataSourceChanged: it clears leftover edit boxes, then restores the
  ''' empty-grid state for the new list.
  ''' </summary>
  Private Shared Sub LigaGrade(ByVal sender As Object, ByVal e As EventArgs)
    Dim lGrade As DataGrid = CType(sender, DataGrid)
    ' Mono leaves the edit box of a column it edited shown where it was, also of a column replaced
    ' first; .NET ends the edit as it binds the list.
    For Each lControle As Control In lGrade.Controls
      ' Every child except the scroll bars is hidden; the grid keeps its scroll bars for any list.
      If Not TypeOf lControle Is ScrollBar Then lControle.Hide()
    Next
    ' Bound again, Mono's cell on row 0 again: held here, let go wherever the focus is (not Mono's own
    ' hold, set while it sets a cell whose CurrentCellChanged bound it: it keeps its Refresh from
    ' raising another), and taken as entered, as with the focus.
    Dim lPresa As Boolean = mSemLinha.TryGetValue(lGrade, Nothing)
    ' Released first, so the cell and the hold are reset before the grid is treated as entered
    ' again.
    If lPresa Then LinhaDaGrade(lGrade, False)
    ' A read-only grid that was held, or that has the focus now, is checked again for an empty
    ' list. For example, a focused grid rebound from 3 rows to 0 gets AllowNew off and its cell on
    ' row -1. Rebound from 0 rows to 3, it is released and stays on row 0.
    If lGrade.ReadOnly AndAlso (lPresa OrElse lGrade.ContainsFocus) Then EntraNaGrade(sender, e)
  End Sub
  ''' <summary>
  ''' pSemLinha: the grid's cell on row -1 (CurrentRowIndex -1), and Mono's CurrentCell, which every key
  ''' that moves the cell sets, held as Mono holds it while setting one; otherwise the cell on row 0.
  ''' </summary>
  Private Shared Sub LinhaDaGrade(ByVal pGrade As DataGrid, ByVal pSemLinha As Boolean)
    GetType(DataGrid).GetField("current_cell", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(pGrade, New DataGridCell(If(pSemLinha, -1, 0), pGrade.CurrentCell.ColumnNumber))
    GetType(DataGrid).GetField("setting_current_cell", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(pGrade, pSemLinha)
    ' ConditionalWeakTable.Add throws when the key is already present, so the grid is removed
    ' first and added back only when it is held. This also keeps at most one entry per grid.
    mSemLinha.Remove(pGrade)
    If pSemLinha Then mSemLinha.Add(pGrade, Nothing)
  End Sub
  ''' <summary>
  ''' Mono's DataGridBoolColumn takes a value equal to its NullValue as null before it takes it as
  ''' false: a check box whose NullValue is its FalseValue drew every unmarked row grey, and a change took
  ''' it to unchecked (written back as DBNull), a second one to checked. And a column not yet edited, or
  ''' bound again, draws the row it edited last (row 0 at first) as it was then: the first row of a list
  ''' was drawn unchecked, marked or not. On .NET NullValue stands only for DBNull, the box goes from
  ''' unchecked to checked and back, and each row is drawn as it is. So here, as the grid is bound, its
  ''' check boxes edit no row, and one whose NullValue is its FalseValue takes DBNull as null and no null
  ''' state.
  ''' </summary>
  Private Shared Sub CaixasDaGrade(ByVal sender As Object, ByVal e As EventArgs)
    ' Runs after LigaGrade on each DataSourceChanged, over every table style and column of the
    ' grid; columns that are not DataGridBoolColumn are skipped.
    For Each lEstilo As DataGridTableStyle In CType(sender, DataGrid).TableStyles
      For Each lColuna As DataGridColumnStyle In lEstilo.GridColumnStyles
        Dim lCaixa As DataGridBoolColumn = TryCast(lColuna, DataGridBoolColumn)
        If lCaixa Is Nothing Then Continue For
        ' Setting -1 makes the column edit no row, so each row is drawn from its own value, not
        ' from the row the column edited last.
        GetType(DataGridBoolColumn).GetField("editing_row", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(lCaixa, -1)
        ' Equals compares the boxed values. For example, a column with FalseValue False and
        ' NullValue False gets NullValue DBNull and no null state, so False is drawn and toggled
        ' as unchecked. A column whose NullValue already differs from FalseValue is left as it is.
        If Equals(lCaixa.NullValue, lCaixa.FalseValue) Then
          lCaixa.NullValue = DBNull.Value
          lCaixa.AllowNull = False
        End If
      Next
    Next
  End Sub
  ''' <summary>
  ''' Mono's DataGrid, clicked on a cell other than the one it edits, only moves there, and hands a Space
  ''' to no column: a check box took a second click to change, and Space did nothing. On .NET one click
  ''' on a check box, or Space on the one the grid is on, marks or unmarks it. So here such a click first
  ''' moves the grid's cell there, where Mono's click then changes it, and Space changes it as Mono's
  ''' column does on a Space (its OnKeyDown, which Mono's grid never calls).
  ''' </summary>
  Private Shared Sub MarcaDaGrade(ByVal sender As Object, ByVal e As MouseEventArgs)
    ' HitTest reports what lies under the pointer; only a hit on a cell is passed on. CaixaDaGrade
    ' returns without any change for a cell that is not an editable check box.
    Dim lPonto As DataGrid.HitTestInfo = CType(sender, DataGrid).HitTest(e.X, e.Y)
    If lPonto.Type = DataGrid.HitTestType.Cell Then CaixaDaGrade(CType(sender, DataGrid), New DataGridCell(lPonto.Row, lPonto.Column))
  End Sub
  Private Shared Sub EspacoDaGrade(ByVal sender As Object, ByVal e As KeyEventArgs)
    Dim lGrade As DataGrid = CType(sender, DataGrid)
    ' Only a bare Space matches, because KeyData includes the modifiers (Shift+Space does not).
    ' CaixaDaGrade then puts the current cell in edit and returns its column, or Nothing when that
    ' column is no editable check box.
    Dim lColuna As DataGridBoolColumn = If(e.KeyData = Keys.Space, CaixaDaGrade(lGrade, lGrade.CurrentCell), Nothing)
    ' Calls the column's non-public OnKeyDown with the key event and the current row and column,
    ' which is the column's own handling of a Space.
    If lColuna IsNot Nothing Then GetType(DataGridBoolColumn).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lColuna, New Object() {e, lGrade.CurrentCell.RowNumber, lGrade.CurrentCell.ColumnNumber})
  End Sub
  ''' <summary>The check box of the cell pCelula that can change, with the grid's cell on it and editing
  ''' it; Nothing when the cell has none.</summary>
  Private Shared Function CaixaDaGrade(ByVal pGrade As DataGrid, ByVal pCelula As DataGridCell) As DataGridBoolColumn
    ' The table style the grid is drawing with, read through Mono's non-public CurrentTableStyle.
    ' Its column styles are indexed by the cell's column number.
    Dim lColunas As GridColumnStylesCollection = CType(GetType(DataGrid).GetProperty("CurrentTableStyle", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(pGrade), DataGridTableStyle).GridColumnStyles
    ' A column number past the last style gives Nothing instead of an index error. For example,
    ' with 3 styles, column 3 gives Nothing.
    Dim lColuna As DataGridBoolColumn = If(pCelula.ColumnNumber < lColunas.Count, TryCast(lColunas(pCelula.ColumnNumber), DataGridBoolColumn), Nothing)
    ' Read-only columns, and every column of a read-only grid, are never changed.
    If lColuna Is Nothing OrElse lColuna.ReadOnly OrElse pGrade.ReadOnly Then Return Nothing
    ' The cell is moved first so that BeginEdit edits that row. The column returned is the one
    ' EspacoDaGrade sends the Space to.
    pGrade.CurrentCell = pCelula
    pGrade.BeginEdit(lColuna, pCelula.RowNumber)
    Return lColuna
  End Function
  ''' <summary>
  ''' Weak-keyed sets whose values are always Nothing: a control nothing else references drops out
  ''' without cleanup. mFocosPreparados marks controls whose Enter and Leave are wrapped. mEntradas
  ''' marks controls whose Enter handlers ran and whose Leave has not yet. mSemLinha marks grids
  ''' held on row -1.
  ''' </summary>
  Private Shared ReadOnly mFocosPreparados, mEntradas, mSemLinha As New Runtime.CompilerServices.ConditionalWeakTable(Of Control, Object)
  ''' <summary>
  ''' Mono makes the control a focus goes to the active one before it raises the Leave of the one the
  ''' focus leaves: a Focus() called in that Leave (a code found jumps past its list to the next box)
  ''' raised the Leave of the list, never entered, and then its Enter; the purchase order's supplier
  ''' list, so left, sent the focus to the name box behind it, where the product code typed next cleared
  ''' the supplier. On Windows the focus goes straight on: here a control's Enter handlers run only
  ''' while the focus goes to it, and its Leave handlers only after its Enter.
  ''' </summary>
  Private Shared Sub PreparaFoco(ByVal pControle As Control)
    ' A second call for the same control returns here, so each control keeps a single wrapper.
    If mFocosPreparados.TryGetValue(pControle, Nothing) Then Exit Sub
    mFocosPreparados.Add(pControle, Nothing)
    ' Component's non-public Events list, where Enter and Leave handlers are stored under static
    ' keys.
    Dim lEventos As System.ComponentModel.EventHandlerList = CType(GetType(System.ComponentModel.Component).GetProperty("Events", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(pControle), System.ComponentModel.EventHandlerList)
    Dim lChaveEntrada As Object = GetType(Control).GetField("EnterEvent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
    Dim lChaveSaida As Object = GetType(Control).GetField("LeaveEvent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
    ' The handlers attached so far are taken out here and replaced by one wrapper each. Handlers
    ' attached after this are not inside the wrapper, so they run unfiltered.
    Dim lEntrada As EventHandler = CType(lEventos(lChaveEntrada), EventHandler)
    Dim lSaida As EventHandler = CType(lEventos(lChaveSaida), EventHandler)
    lEventos(lChaveEntrada) = New EventHandler(Sub(pOrigem As Object, pArgumentos As EventArgs)
                                                 ' The control the enclosing container considers
                                                 ' active. With no parent or no container the result
                                                 ' is Nothing, and the Enter handlers are skipped.
                                                 Dim lAtivo As Control = pControle.Parent?.GetContainerControl()?.ActiveControl
                                                 ' The focus must be on this control or on a control
                                                 ' inside it. For example, box A's Leave calls
                                                 ' C.Focus(), and Mono raises list B's Enter while C
                                                 ' is active, so B's handlers do not run.
                                                 If lAtivo Is pControle OrElse pControle.Contains(lAtivo) Then
                                                   ' Remove followed by Add marks the control as
                                                   ' entered; Add alone would throw if the key were
                                                   ' already present.
                                                   mEntradas.Remove(pControle)
                                                   mEntradas.Add(pControle, Nothing)
                                                   lEntrada?.Invoke(pOrigem, pArgumentos)
                                                 End If
                                               End Sub)
    lEventos(lChaveSaida) = New EventHandler(Sub(pOrigem As Object, pArgumentos As EventArgs)
                                               ' Remove returns True only if the Enter was passed
                                               ' on, so the Leave handlers run once, and a Leave
                                               ' with no Enter before it is dropped. In the example
                                               ' above, B's Leave finds no mark and its handlers
                                               ' stay silent.
                                               If mEntradas.Remove(pControle) Then lSaida?.Invoke(pOrigem, pArgumentos)
                                             End Sub)
  End Sub
  ''' <summary>
  ''' A list cleared (SelectedIndex = -1, Text = "") kept an item chosen under Mono: the clearing moved
  ''' its source's position back to the first item (a position is never -1), as did
  ''' AutoCompletarComboBox's completion of the empty text, and the empty text left it chosen. Choosing
  ''' that item again then wrote no text, so the box stayed blank and its Text read "". On Windows a list
  ''' whose text is emptied has no item chosen; so it has here, as Mono does for a key typed in it.
  ''' </summary>
  Private Shared Sub EsvaziaLista(ByVal sender As Object, ByVal e As EventArgs)
    Dim lLista As ComboBox = CType(sender, ComboBox)
    ' Acts only when the text is empty while an item is still chosen and that item's own display
    ' text is not empty. An item that displays as empty text matches the box, so it stays chosen.
    If lLista.Text = "" AndAlso lLista.SelectedIndex <> -1 AndAlso lLista.GetItemText(lLista.SelectedItem) <> "" Then
      ' Sets Mono's private selected_index to -1 directly, bypassing the SelectedIndex setter.
      GetType(ComboBox).GetField("selected_index", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(lLista, -1)
    End If
  End Sub
  ''' <summary>
  ''' Mono's message box takes a letter typed in it as its buttons' shortcut (Y, N, A, R, I), and for
  ''' an I reads a third button it keeps a place for in its list of four without asking whether it has
  ''' one (NullReference in ProcessDialogChar, out of the box's ShowDialog): a name typed on while a box
  ''' came up ended the program from the start, or every window from a screen. On Windows a letter that
  ''' names none of the box's buttons is ignored. Mono tells of the box as it loads, its buttons placed:
  ''' its list then holds the buttons it has, and Mono's own check of the list's length passes over the I.
  ''' </summary>
  Private Shared Sub PreparaMensagem(ByVal pTela As Object)
    ' Exact type test against Mono's non-public MessageBoxForm. Where GetNestedType returns
    ' Nothing, no form matches and every call returns here.
    If pTela.GetType IsNot GetType(MessageBox).GetNestedType("MessageBoxForm", Reflection.BindingFlags.NonPublic) Then Exit Sub
    Dim lBotoes As Reflection.FieldInfo = pTela.GetType.GetField("buttons", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
    ' FindAll keeps the buttons that exist, in their order, and drops the empty places, so the
    ' array's length becomes the number of buttons. For example, four places whose last two are
    ' empty become an array of two.
    lBotoes.SetValue(pTela, Array.FindAll(CType(lBotoes.GetValue(pTela), Button()), Function(pBotao As Button) pBotao IsNot Nothing))
  End Sub
  ''' <summary>
  ''' Mono, with no user session to ask, shows no error dialog: an error no handler takes ended the
  ''' windows, and the start was left with none, taking no more requests. .NET shows it in its error
  ''' dialog, and so it is shown here. Mono's names its buttons Abort and Ignore, takes a letter as
  ''' their shortcut and Escape as Abort, so a name typed on ended the program at its first A; they are
  ''' named as .NET's: Continue (Escape too) goes on; Quit (Q or a click) ends the windows (Mono's
  ''' dialog calls Application.Exit) and then the process, as .NET's does; other letters do nothing. A
  ''' grid with no source throws on losing the focus under Mono (NullReference in OnLeave); the focus
  ''' has moved by then, so that error is passed over and the screen goes on.
  ''' </summary>
  Private Shared Sub MostraErro(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)
    ' TargetSite is the method that threw, and ?. covers exceptions that have none. Only
    ' DataGrid's own OnLeave is passed over, and without any message.
    If e.Exception.TargetSite?.DeclaringType Is GetType(DataGrid) AndAlso e.Exception.TargetSite.Name = "OnLeave" Then Exit Sub
    ' Mono's ThreadExceptionDialog is built for the exception. Its controls are then found by name
    ' in the dialog's Controls collection.
    Dim lDialogo As New ThreadExceptionDialog(e.Exception)
    lDialogo.Controls("buttonIgnore").Text = "&Continue"
    lDialogo.Controls("buttonAbort").Text = "&Quit"
    ' The help text names the buttons, so its words are changed to match the new captions.
    lDialogo.Controls("helpText").Text = lDialogo.Controls("helpText").Text.Replace("Ignore", "Continue").Replace("Abort", "Quit")
    ' CancelButton makes Escape press Continue, which returns the Ignore result.
    lDialogo.CancelButton = lDialogo.Controls("buttonIgnore")
    ' Quit returns Abort, and End then stops the process at once, so Finaliza's closing of the
    ' connections does not run on this path. Any other result returns, and the program goes on
    ' after the error.
    If lDialogo.ShowDialog() = DialogResult.Abort Then End
  End Sub
  Private Sub MenuPersonalizado_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
    ' Closing the menu ends the whole process through Finaliza.
    Finaliza()
  End Sub
  Private Sub MenuPersonalizado_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim lSgbd As String
    Dim lNomeInternoBD As String
    Dim oBackupBancoDados As BackupBancoDados

    ' Version shown in the title and written to the audit entry below.
    gVersaoSGP = "1008.08-a"
    Me.Text = "SGP Cad.Versão " & gVersaoSGP
    Try
      ' The mail unit and interval are read before everything else. An interval that is not a
      ' number throws here, and the Catch then skips every later step, including the connection.
      lTempoEm = ReadINI("EMAIL POP", "Tempo Em", gNomeArquivoINI)
      lIntervaloTempo = ReadINI("EMAIL POP", "Tempo Para Verificar Email", gNomeArquivoINI)

      'Incluindo valor na hora inicial
      lHoraInicial = Now.AddHours(-10)

      'Caso o tempo seja NUNCA, desabilita a verificacao de email
      If lTempoEm = "NUNCA" Then
        TimerEmail.Enabled = False
      End If

      ' gEmpresa starts as 1; the Empresa entry of a request file replaces it in LeSgpCadastroIni.
      gFormAberto = True
      gEmpresa = 1
      lFinalizaSGP = False

      'criando instancia com o sistema de arquivos
      Call ChamaDrive()

      'atribuindo o nome do banco corrente
      lNomeInternoBD = gNomeInternoBD
      ' Catalog name for SQL Server: any value other than sgp_data is taken as a suffix. For
      ' example, 02 gives sgp_data02, sgp_data stays as it is, and an empty value gives sgp_data.
      If lNomeInternoBD <> "sgp_data" Then
        lNomeInternoBD = "sgp_data" & lNomeInternoBD
      Else
        lNomeInternoBD = "sgp_data"
      End If

      ' Timer1 starts inside Load, so its ticks can already arrive while the backup dialog below
      ' runs its modal loop.
      Timer1.Enabled = True

      ' Shows the wait cursor during the connection and update steps that follow.
      Cursor.Current = Cursors.WaitCursor

      ' All four flags are cleared and at most one is set from the INI value. A value that matches
      ' none leaves all four False.
      bdAccess = False
      bdMySql = False
      bdSqlServer = False
      bdOracle = False
      lSgbd = ReadINI("SGBD", "Gerenciador de Banco de Dados", gNomeArquivoINI)
      If lSgbd = "ACCESS" Then
        bdAccess = True
      ElseIf lSgbd = "MYSQL" Then
        bdMySql = True
      ElseIf lSgbd = "SQLSERVER" Then
        bdSqlServer = True
      ElseIf lSgbd = "ORACLE" Then
        bdOracle = True
      End If

      'Definindo a senha para o banco da nuvem Bradeza.Net
      If gNomeBancoDados Like "*cloudapp.net*" Then
        sgp_variaveis_globais.gSenhaBD = ReadINI("SGBD", "Senha do Banco da Nuvem", gNomeArquivoINI)
      End If

      ' Creates the global connection objects that the update routines below use: Conectar for the
      ' local database, ConectarNuvem for the index rebuild.
      Conectar = New CadastroDLL.CConexao
      ConectarNuvem = New CadastroDLL.cConexaoNuvem

      ' Only Access and SQL Server get a connection string here. For MYSQL, ORACLE or an unknown
      ' value, gConnectionString keeps whatever it already held.
      If bdAccess Then
        'atribuindo o caminho do banco
        gConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Data Source=" & gDrive & gDiretorioData & gNomeBancoDados
      ElseIf bdSqlServer Then
        'Definindo a string de conexão com o SQL Server
        gConnectionString = "PROVIDER=SQLOLEDB.1;" & _
                            "DATA SOURCE=" & gNomeBancoDados & ";" & _
                            "INITIAL CATALOG=" & lNomeInternoBD & ";" & _
                            "USER ID=sa;" & _
                            "PASSWORD=" & sgp_variaveis_globais.gSenhaBD & ";"
      End If
      ' connSGP is built from that string; Finaliza closes and disposes it.
      connSGP = New OleDb.OleDbConnection(gConnectionString)

      ' Conectar opens its connection before the audit entry and the update steps, both of which
      ' go to the database.
      Conectar.AbreConexao()

      'gravando auditoria
      Call GravaAuditoria(2, Me.Name, 32, "Sgp_Cadastro.exe" & " " & gVersaoSGP)

      'Atualizando a versao do banco se for o caso
      AtualizaVersaoBancoDados()

      oBackupBancoDados = New BackupBancoDados
      ' The dialog is modal, so Load, and with it the first showing of the menu, waits until the
      ' backup dialog closes.
      oBackupBancoDados.ShowDialog()

    Catch ex As Exception
      ' Any failure above is only logged, together with the connection string. The menu still
      ' opens, and Timer1 keeps running if it was already enabled.
      Call CriaLogSGP(Me.Name & ":Load - Erro inesperado", Err.Description, gConnectionString)
    End Try
  End Sub
  ''' <summary>
  ''' Works in two phases. First, AtualizaVersaoBD(False) reports whether a newer database version
  ''' exists, and if the user answers Yes, AtualizaVersaoBD(True) applies it; a failure there only
  ''' shows a message. Second, when ExisteAtualizacao is set, the recorded steps run one by one, and
  ''' each is either a SQL command or a named routine.
  ''' </summary>
  Private Sub AtualizaVersaoBancoDados()
    'Recuperando banco de dados corrente e criando arquivo.mdb
    If VersaoBancoDados.AtualizaVersaoBD(False) Then
      ' Button2 (No) is the default, so pressing Enter alone declines; both answers are audited.
      If MessageBox.Show("Existe versão mais atual do Banco de Dados!" & Chr(10) & "Deseja atualizar agora?", "Nova Versão!", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, System.Windows.Forms.MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
        Call GravaAuditoria(1, Me.Name, 29, "Foi aceita a atualização.")
        If Not VersaoBancoDados.AtualizaVersaoBD(True) Then
          MessageBox.Show("Não foi possível atualizar o banco de dados!", "Erro na Atualização!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End If
      Else
        Call GravaAuditoria(1, Me.Name, 29, "Não foi aceita a atualização.")
      End If
    End If

    If VersaoBancoDados.ExisteAtualizacao Then
      MessageBox.Show("Existe atualização a ser executada!", "Atualização Detectada!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
      ' Each pass applies whatever record LocalizarPrimeiroAtualizar yields. This method changes
      ' that record only by setting Atualizado = True and storing it with Alterar, and it does so
      ' only after the command or routine succeeded. A step that fails or stays unmarked ends the
      ' updates, to be tried again at the next start.
      Do While VersaoBancoDados.LocalizarPrimeiroAtualizar
        ' This call loads the step the loop body works on; the loop's own test has already found
        ' one.
        If VersaoBancoDados.LocalizarPrimeiroAtualizar Then
          MessageBox.Show(VersaoBancoDados.Descricao, "Atualização de Versão!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
          Call GravaAuditoria(1, Me.Name, 29, "{À Atualizar =" & VersaoBancoDados.Descricao)

          ' A command that contains REGISTRO ESPECIAL names a routine rather than SQL.
          ' RetiraString(2, …) takes the routine key from it for AtualizacaoEspecial.
          If VersaoBancoDados.StringComando Like "*REGISTRO ESPECIAL*" Then
            ' A key with no branch in AtualizacaoEspecial returns False. The record is then only
            ' logged as an error, is not marked as applied, and the updates end.
            If AtualizacaoEspecial(RetiraString(2, VersaoBancoDados.StringComando)) Then
              Call GravaAuditoria(1, Me.Name, 29, "Atualizado a versao=" & VersaoBancoDados.Versao & " Ordem=" & VersaoBancoDados.Ordem)
              VersaoBancoDados.Atualizado = True
              ' The routine's changes remain even when the mark cannot be stored. The step then
              ' stays unmarked and runs again at the next start.
              If Not VersaoBancoDados.Alterar(VersaoBancoDados.Versao, VersaoBancoDados.Ordem) Then
                MessageBox.Show("Não foi possível atualizar o registro VersaoBancoDados!", "Erro de Integridade", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                Exit Sub
              End If
            Else
              Call GravaAuditoria(1, Me.Name, 29, "Erro ao atualizar a versao=" & VersaoBancoDados.Versao & " Ordem=" & VersaoBancoDados.Ordem)
              Exit Sub
            End If
          Else
            ' Any other command is executed as SQL, under the same marking and stopping rules.
            If VersaoBancoDados.ExecutaComandoSQL(VersaoBancoDados.StringComando) Then
              Call GravaAuditoria(1, Me.Name, 29, "Atualizado a versao=" & VersaoBancoDados.Versao & " Ordem=" & VersaoBancoDados.Ordem)
              VersaoBancoDados.Atualizado = True
              If Not VersaoBancoDados.Alterar(VersaoBancoDados.Versao, VersaoBancoDados.Ordem) Then
                MessageBox.Show("Não foi possível atualizar o registro VersaoBancoDados!", "Erro de Integridade", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                Exit Sub
              End If
            Else
              Call GravaAuditoria(1, Me.Name, 29, "Erro ao atualizar a versao=" & VersaoBancoDados.Versao & " Ordem=" & VersaoBancoDados.Ordem)
              Exit Sub
            End If
          End If

        End If
      Loop
      ' Shown only when every step was applied; a failed command or routine appears only in the audit
      ' entries.
      MessageBox.Show("Atualização Concluída com Sucesso!", "Processamento Concluído!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
    End If
  End Sub
  ''' <summary>
  ''' Returns True when sgp_cadastro.ini exists in the application folder on drive C. A finish
  ''' request is handled here: the flag is set and the file deleted, so LeSgpCadastroIni never reads
  ''' it. Any other request file is left for LeSgpCadastroIni to read and delete. An error is only
  ''' logged, and the result stays as far as it had been set.
  ''' </summary>
  Private Function ExisteSgpCadastroIni() As Boolean
    Dim lArquivo As String

    Try
      ExisteSgpCadastroIni = False

      lArquivo = "C:" & gDiretorioAplicativo & "sgp_cadastro.ini"

      If gArqTxt.FileExists(lArquivo) Then
        ExisteSgpCadastroIni = True
        If ReadINI("Tipo de Operacao", "Tipo de Operacao", lArquivo) = "Finaliza SGP" Then
          lFinalizaSGP = True
          gArqTxt.DeleteFile(lArquivo, False)
        End If
      End If

    Catch ex As Exception
      Call CriaLogSGP(Me.Name & ":ExisteSgpCadastroIni - Erro inesperado", Err.Description, "")
    End Try
  End Function

  ''' <summary>
  ''' Same test for the other calling program's request file. Timer1 only checks it when
  ''' sgp_cadastro.ini is absent, so that file wins when both exist.
  ''' </summary>
  Private Function ExisteSgpCadastroIni2008() As Boolean
    Dim lArquivo As String

    Try
      ExisteSgpCadastroIni2008 = False

      lArquivo = "C:" & gDiretorioAplicativo & "VB.NET2008_VB.NET2003.ini"

      If gArqTxt.FileExists(lArquivo) Then
        ExisteSgpCadastroIni2008 = True
        If ReadINI("Tipo de Operacao", "Tipo de Operacao", lArquivo) = "Finaliza SGP" Then
          lFinalizaSGP = True
          gArqTxt.DeleteFile(lArquivo, False)
        End If
      End If

    Catch ex As Exception
      Call CriaLogSGP(Me.Name & ":ExisteSgpCadastroIni - Erro inesperado", Err.Description, "")
    End Try
  End Function
  ''' <summary>
  ''' Closes Conectar's connection and connSGP, then End stops the process. It is reached from the
  ''' menu's Closed event and from a finish request. If either close throws, End is not reached.
  ''' </summary>
  Private Sub Finaliza()

    Conectar.FechaConexao()
    connSGP.Close()
    connSGP.Dispose()
    End
  End Sub
  ''' <summary>
  ''' Reads one request into the globals. With pVindoVB2008, the other program's file gives only a
  ''' screen name and a data string, and an answer file is written back. Otherwise sgp_cadastro.ini
  ''' gives company, user, settings and the screen, or asks for queued mail to be sent. lXFase
  ''' records the last step reached, so a failure's log entry shows where it stopped: xFase=12 means
  ''' the read of NomeUsuario failed.
  ''' </summary>
  Private Sub LeSgpCadastroIni(ByVal pVindoVB2008 As Boolean)
    Dim lXFase As Short
    Dim lMensagem As String
    Dim lAssunto As String

    Try
      lXFase = 0

      If pVindoVB2008 Then
        gSgpIni = "C:" & gDiretorioAplicativo & "VB.NET2008_VB.NET2003.ini"
        lNomePrograma = ReadINI("CAIXA", "Nome do Programa", gSgpIni)
        ' The data string goes to both gString and gStringChamada.
        gString = ReadINI("CAIXA", "dados", gSgpIni)
        gStringChamada = gString
        ' Deleted once read, so the next tick does not take the same request again.
        gArqTxt.DeleteFile(gSgpIni, False)

        'Criando o arquivo de retorno
        Dim lArquivo1, lArquivo2 As String
        ' The answer is written under the .tmp name and then renamed to .ini, so the other program
        ' never finds a half-written answer.
        lArquivo1 = "C:" & gDiretorioAplicativo & "Retorno_VB.NET2003.ini"
        lArquivo2 = "C:" & gDiretorioAplicativo & "Retorno_VB.NET2003.tmp"

        ' Opened for append, so a .tmp left from before keeps its lines and gets OK added after
        ' them.
        gArquivoGravacao = New IO.StreamWriter(lArquivo2, True)
        Call gArquivoGravacao.WriteLine("OK")
        gArquivoGravacao.Flush()
        gArquivoGravacao.Close()
        If File.Exists(lArquivo2) Then
          ' File.Move throws when the .ini answer already exists. The Catch then logs it with
          ' xFase=0, the gSgpIni reset at the end is skipped, and the screen named above still
          ' opens.
          File.Move(lArquivo2, lArquivo1)
        End If

      Else
        gSgpIni = "C:" & gDiretorioAplicativo & "sgp_cadastro.ini"
        gEmpresa = ReadINI("Empresa", "Empresa", gSgpIni)
        lXFase = 1
        gNomeEmpresa = ReadINI("Empresa", "NomeEmpresa", gSgpIni)
        lXFase = 2
        gCidadeEmpresa = ReadINI("Empresa", "CidadeEmpresa", gSgpIni)
        lXFase = 3
        ' EmpresaGlobal is taken only when its value is a number above 0. Val gives 0 for empty or
        ' non-numeric text, and the global then keeps its earlier value.
        If (Val(ReadINI("Empresa", "EmpresaGlobal", gSgpIni)) > 0) Then
          gEmpresaGlobal = ReadINI("Empresa", "EmpresaGlobal", gSgpIni)
        End If
        ' An e-mail request opens no screen: its file is deleted, gSgpIni is pointed back at the
        ' general file, queued mail is sent, and lNomePrograma is cleared so
        ' PreparaParaChamarPrograma opens nothing.
        If ReadINI("Programa", "Programa", gSgpIni) = "MovimentoEnviaMensagemEmailRotina" Then
          lXFase = 4
          lMensagem = ReadINI("Email", "Mensagem", gSgpIni)
          lXFase = 5
          lAssunto = ReadINI("Email", "Assunto", gSgpIni)
          lXFase = 6
          gArqTxt.DeleteFile(gSgpIni, False)
          lXFase = 7
          gSgpIni = "c:\Bradeza.Net\sgp.ini"
          lXFase = 8
          Call LoopVerificaEnviaEmail()
          lXFase = 9
          lNomePrograma = ""
          Exit Sub
        End If
        lXFase = 10
        lNomePrograma = ReadINI("Programa", "Programa", gSgpIni)
        lXFase = 11
        gUsuario = ReadINI("Usuario", "Usuario", gSgpIni)
        lXFase = 12
        gNomeUsuario = ReadINI("Usuario", "NomeUsuario", gSgpIni)
        lXFase = 13
        gNivelAcesso = ReadINI("Usuario", "NivelAcessoUsuario", gSgpIni)
        lXFase = 14
        If (Val(ReadINI("Usuario", "UsuarioGlobal", gSgpIni)) > 0) Then
          gUsuarioGlobal = ReadINI("Usuario", "UsuarioGlobal", gSgpIni)
        End If
        lXFase = 15
        gDataDef = ReadINI("Outras", "DataDef", gSgpIni)
        lXFase = 16
        gLMC = ReadINI("Outras", "FlagLmc", gSgpIni)
        lXFase = 17
        gImpressoraMatricial = ReadINI("Outras", "ImpressoraMatricial", gSgpIni)
        lXFase = 18
        gCaixaUnificado = ReadINI("Outras", "CaixaUnificado", gSgpIni)
        lXFase = 19
        ' InternetBandaLarga is only replaced by a non-empty value.
        If ReadINI("Outras", "InternetBandaLarga", gSgpIni) <> "" Then
          gInternetBandaLarga = ReadINI("Outras", "InternetBandaLarga", gSgpIni)
        End If
        lXFase = 20
        gContaBancaria = ReadINI("ContaBancaria", "ContaBancaria", gSgpIni)
        lXFase = 21
        gNomeConta = ReadINI("ContaBancaria", "NomeContaBancaria", gSgpIni)
        lXFase = 22
        gCfgEmpresaI = ReadINI("Liberacao", "EmpresaInicial", gSgpIni)
        lXFase = 23
        gCfgEmpresaF = ReadINI("Liberacao", "EmpresaFinal", gSgpIni)
        lXFase = 24
        gCfgDataI = ReadINI("Liberacao", "DataInicial", gSgpIni)
        lXFase = 25
        gCfgDataF = ReadINI("Liberacao", "DataFinal", gSgpIni)
        lXFase = 26
        gCfgPeriodoI = ReadINI("Liberacao", "PeriodoInicial", gSgpIni)
        lXFase = 27
        gCfgPeriodoF = ReadINI("Liberacao", "PeriodoFinal", gSgpIni)
        lXFase = 28
        gAutomacao = ReadINI("Automacao", "Automacao", gSgpIni)
        lXFase = 29
        gStringChamada = ReadINI("String", "String de Chamada", gSgpIni)
        lXFase = 30
        ' The file is deleted only after every entry has been read. A read that throws leaves the
        ' file in place, so the next Timer1 tick finds it and reads it again.
        gArqTxt.DeleteFile(gSgpIni, False)
      End If
      lXFase = 31
      ' Points gSgpIni back at the general settings file for the code that reads it later.
      gSgpIni = "c:\Bradeza.Net\sgp.ini"
    Catch ex As Exception
      Call CriaLogSGP(Me.Name & ":LeSgpCadastroIni - Erro inesperado", Err.Description, "xFase=" & lXFase)
    End Try
  End Sub
  ''' <summary>
  ''' Sends queued outgoing mail one record at a time, for as long as ExisteEmailEnviar finds one.
  ''' The local lHoraInicial hides the form's field of the same name, so the timing of incoming-mail
  ''' checks is not affected.
  ''' </summary>
  Private Sub LoopVerificaEnviaEmail()
    Dim lHoraInicial As Date
    Dim lEnvia As Boolean = False

    Try
      'Enviando email caso exista
      Do While EmailEnviado.ExisteEmailEnviar
        lHoraInicial = Now
        Me.Text = "SGP Cad.Versão " & sgp_variaveis_globais.gVersaoSGP & "  Email ..."
        ' A record not yet concluded and created at most 5 minutes ago stops the loop, so it can
        ' be sent later. For example, a record created 3 minutes ago waits, while one created 6
        ' minutes ago is sent as it is.
        If EmailEnviado.EmailConcluido = False Then
          If DateDiff(DateInterval.Minute, EmailEnviado.CriadoEm, Now) <= 5 Then
            Exit Do
          End If
        End If
        ' Spins until 3 seconds have passed (30,000,000 ticks of 100 ns each) without handling
        ' messages, so the window does not respond during that time.
        Do While (lHoraInicial.Ticks + 30000000) > Now.Ticks
        Loop
        Me.Text = "SGP Cad.Versão " & sgp_variaveis_globais.gVersaoSGP & "  Email ->>"
        ' The record is read again by its key, so the flags tested below are current.
        If EmailEnviado.LocalizarCodigo(EmailEnviado.Empresa, EmailEnviado.Numero) Then
          If EmailEnviado.EmailEnviado = False Then
            If EmailEnviado.EmailConcluido Then
              lEnvia = True
            Else
              If DateDiff(DateInterval.Minute, EmailEnviado.CriadoEm, Now) > 5 Then
                lEnvia = True
              End If
            End If
            If lEnvia Then
              ' Marked as sent and stored before the send, so a later pass does not send the
              ' record again; the store's result is not checked.
              EmailEnviado.EmailEnviado = True
              If EmailEnviado.Alterar(EmailEnviado.Empresa, EmailEnviado.Numero) Then

              End If

              ' The send's result does not change what follows: the record is stamped and kept as
              ' sent either way, and EnviaEmail audits a failed send.
              Call EnviaEmail()

              ' The sending time is stored as text: day/month/year, a space, then
              ' hours:minutes:seconds.
              EmailEnviado.EnviadoEm = Format(Now.Date, "dd/MM/yyyy") & " " & Format(Now, "HH:mm:ss")
              EmailEnviado.EmailEnviado = True
              If EmailEnviado.Alterar(EmailEnviado.Empresa, EmailEnviado.Numero) Then

              Else

              End If
            Else
              ' A record that is not ready to send ends the loop.
              Exit Do
            End If

          End If

        End If
      Loop
    Catch ex As Exception
      Call CriaLogSGP(Me.Name & ":LoopVerificaEnviaEmail - Erro inesperado", Err.Description, "")
    End Try
  End Sub
  ''' <summary>
  ''' Sends the current EmailEnviado record through cEnviaEmail, with the sending password from the
  ''' INI file and the record's number added to the subject; for example, subject Pedido with number
  ''' 17 goes out as Pedido-17. A reply of ERRO is audited as a failure and any other reply as sent.
  ''' The result is True whenever Envia returned, and False only when something threw.
  ''' </summary>
  Private Function EnviaEmail() As Boolean
    Dim oEnviaEmail As New cEnviaEmail
    Dim lResposta As String

    Try
      EnviaEmail = False
      lResposta = oEnviaEmail.Envia("pop3.servidor.example", ReadINI("Email", "Senha de Envio", gNomeArquivoINI), EmailEnviado.EmailRemetente, EmailEnviado.EmailDestinatario, EmailEnviado.Assunto & "-" & EmailEnviado.Numero, EmailEnviado.Mensagem)
      If lResposta = "ERRO" Then
        Call GravaAuditoria(1, Me.Name, 30, "Erro ao enviar P/:" & EmailEnviado.EmailDestinatario & " - " & EmailEnviado.Assunto)
      Else
        Call GravaAuditoria(1, Me.Name, 30, "Enviado P/:" & EmailEnviado.EmailDestinatario & " - " & EmailEnviado.Assunto)
      End If

      EnviaEmail = True
    Catch ex As Exception
      Call CriaLogSGP(Me.Name & ":EnviaEmail - Erro inesperado", Err.Description, "")
    End Try
  End Function
  ''' <summary>
  ''' Reads the pending request into the globals and then opens the named screen; an empty name, as
  ''' the e-mail request leaves it, opens nothing.
  ''' </summary>
  Private Sub PreparaParaChamarPrograma(ByVal pVindoVB2008 As Boolean)
    gFormAberto = True
    lFlagCadastro = 1
    Call LeSgpCadastroIni(pVindoVB2008)

    'Abrindo o Form Correto ...
    If lNomePrograma <> "" Then
      Call ChamaPrograma(pVindoVB2008)
    End If
  End Sub
  ''' <summary>
  ''' Maps a routine key to its routine; a key with no match returns False. Several keys share one
  ''' routine and pass it the fuel-entry table to work on, so the same conversion runs once for
  ''' Entrada_Combustivel and once for Entrada_Combustivel_LMC.
  ''' </summary>
  Private Function AtualizacaoEspecial(ByVal pRotina As String) As Boolean
    AtualizacaoEspecial = False
    If pRotina = "2007_03_26_01" Then
      AtualizacaoEspecial = AtualizacaoEspecial_2007_03_26_01()
    ElseIf pRotina = "2007_08_02_01" Then
      AtualizacaoEspecial = AtualizacaoEspecial_2007_08_02_01()
    ElseIf pRotina = "2007_09_27_01" Then
      AtualizacaoEspecial = AtualizacaoEspecial_2007_09_27_01()
    ElseIf pRotina = "2007_10_17_01" Then
      AtualizacaoEspecial = AtualizacaoEspecial_2007_10_17_01()
    ElseIf pRotina = "2008_09_01_01" Then
      AtualizacaoEspecial = AtualizacaoEspecial_2008_09_01_01()
    ElseIf pRotina = "2009_06_28_01" Then
      AtualizacaoEspecial = AtualizacaoEspecial_2009_06_28_01()
    ElseIf pRotina = "2010_07_08_01" Then
      AtualizacaoEspecial = AtualizacaoEspecial_2010_07_08_01()
    ElseIf pRotina = "2010_07_08_08" Then
      AtualizacaoEspecial = AtualizacaoEspecial_2010_07_08_08()
    ElseIf pRotina = "2010_10_08_05" Then
      AtualizacaoEspecial = AtualizacaoEspecial_2010_10_08_05()
    ElseIf pRotina = "2010_10_08_06" Then
      AtualizacaoEspecial = AtualizacaoEspecial_2010_10_08_06()
    ElseIf pRotina = "2011_07_25_01" Then
      AtualizacaoEspecial = AtualizacaoEspecial_2011_07_25_01()
    ElseIf pRotina = "2011_07_25_02" Then
      AtualizacaoEspecial = AtualizacaoEspecial_2011_07_25_02("Entrada_Combustivel")
    ElseIf pRotina = "2011_07_25_03" Then
      AtualizacaoEspecial = AtualizacaoEspecial_2011_07_25_02("Entrada_Combustivel_LMC")
    ElseIf pRotina = "2011_08_03_01" Then
      AtualizacaoEspecial = AtualizacaoEspecial_2011_07_25_02("Entrada_Combustivel")
    ElseIf pRotina = "2011_08_03_02" Then
      AtualizacaoEspecial = AtualizacaoEspecial_2011_07_25_02("Entrada_Combustivel_LMC")
    ElseIf pRotina = "2011_08_03_03" Then
      AtualizacaoEspecial = AtualizacaoEspecial_2011_08_03_01("Entrada_Combustivel")
    ElseIf pRotina = "2011_08_03_04" Then
      AtualizacaoEspecial = AtualizacaoEspecial_2011_08_03_01("Entrada_Combustivel_LMC")
    ElseIf pRotina = "2011_08_10_01" Then
      AtualizacaoEspecial = AtualizacaoEspecial_2011_08_10_01()
    ElseIf pRotina = "2012_12_06_01" Then
      AtualizacaoEspecial = AtualizacaoEspecial_2012_12_06_01()
    ElseIf pRotina = "2014_05_29_01" Then
      AtualizacaoEspecial = AtualizacaoEspecial_2014_05_29_01()
    ElseIf pRotina = "2016_01_11_01" Then
      AtualizacaoEspecial = AtualizacaoEspecial_2016_01_11_01()
    ElseIf pRotina = "2016_04_12_01" Then
      AtualizacaoEspecial = AtualizacaoEspecial_2016_04_12_01()
    ElseIf pRotina = "2016_05_11_01" Then
      AtualizacaoEspecial = AtualizacaoEspecial_2016_05_11_01()
    End If
  End Function
  ''' <summary>
  ''' Copies each product's group code into its convenience-store sale rows. Each row is read again
  ''' by its key, given the product's group (or 0 when the product is not found), and stored. A
  ''' per-row failure only shows a message. An exception ends the whole routine with False, keeping
  ''' the rows already changed, and the step then runs again at the next start.
  ''' </summary>
  Private Function AtualizacaoEspecial_2007_03_26_01() As Boolean
    Dim oMovConveniencia As New CadastroDLL.cMovimentoVendaConveniencia
    Dim oProduto As New CadastroDLL.cProduto

    Dim lConta As Integer
    Dim lComando As String
    Dim lDataViewMovConveniencia As DataView = New DataView
    Dim lDataSetMovConveniencia As DataSet = New DataSet

    AtualizacaoEspecial_2007_03_26_01 = False

    Try
      'trazendo as vendas de conveniencia
      lComando = ""
      lComando = lComando & "SELECT Empresa, [Numero do Cupom], [Codigo do Produto], Data, Ordem"
      lComando = lComando & "  FROM Movimento_Venda_Conveniencia"
      lComando = lComando & " ORDER BY [Codigo do Produto]"
      lDataSetMovConveniencia = oMovConveniencia.MontaDS(lComando)
      lDataViewMovConveniencia = lDataSetMovConveniencia.Tables(0).DefaultView

      For lConta = 0 To lDataViewMovConveniencia.Count - 1
        If oMovConveniencia.LocalizarCodigo(lDataViewMovConveniencia.Item(lConta).Item("Empresa"), lDataViewMovConveniencia.Item(lConta).Item("Numero do Cupom"), lDataViewMovConveniencia.Item(lConta).Item("Data"), 1, "CON01", lDataViewMovConveniencia.Item(lConta).Item("Ordem")) Then
          'pegando o Codigo do Grupo de Produtos
          If oProduto.LocalizarCodigo(lDataViewMovConveniencia.Item(lConta).Item("Codigo do Produto")) Then
            oMovConveniencia.CodigoGrupo = oProduto.CodigoGrupo
          Else
            oMovConveniencia.CodigoGrupo = 0
          End If
          'alterando o item
          If Not oMovConveniencia.Alterar(lDataViewMovConveniencia.Item(lConta).Item("Empresa"), lDataViewMovConveniencia.Item(lConta).Item("Numero do Cupom"), lDataViewMovConveniencia.Item(lConta).Item("Data"), 1, "CON01", lDataViewMovConveniencia.Item(lConta).Item("Ordem")) Then
            MessageBox.Show("Não foi possível encontrar registro de Venda de Conveniência.", "Erro de Integridade", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
          End If
        Else
          MessageBox.Show("Não foi possível alterar registro de Venda de Conveniência.", "Erro de Integridade!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End If
      Next
      AtualizacaoEspecial_2007_03_26_01 = True
    Catch ex As Exception
      MessageBox.Show("Erro na conversão de Venda de Conveniência.", "Erro não Identificado!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
    End Try
  End Function
  ''' <summary>
  ''' Fills in the group code of fiscal-receipt rows that have none. Because of the IS NULL test, a
  ''' rerun touches only rows still empty, and the count shown first is the number of such rows.
  ''' Each row has its own Try, so one bad row shows a message and the loop goes on; the routine
  ''' returns True even then.
  ''' </summary>
  Private Function AtualizacaoEspecial_2007_08_02_01() As Boolean
    Dim oMovCupomFiscal As New CadastroDLL.cMovimentoCupomFiscal
    Dim oProduto As New CadastroDLL.cProduto

    Dim lConta As Integer
    Dim lComando As String
    Dim lDataViewMovimentoCupom As DataView = New DataView
    Dim lDataSetMovimentoCupom As DataSet = New DataSet


    AtualizacaoEspecial_2007_08_02_01 = False

    Try
      'trazendo os cupons do movimento_cupom_fiscal
      lComando = ""
      lComando = lComando & "SELECT Empresa, [Numero do Cupom], [Codigo do Produto], Data, Ordem, [Codigo da ECF]"
      lComando = lComando & "  FROM Movimento_Cupom_Fiscal"
      lComando = lComando & " WHERE [Codigo do Grupo] IS NULL"
      lComando = lComando & " ORDER BY Data DESC"
      lDataSetMovimentoCupom = oMovCupomFiscal.MontaDS(lComando)
      lDataViewMovimentoCupom = lDataSetMovimentoCupom.Tables(0).DefaultView
      MessageBox.Show("Será alterado " & lDataViewMovimentoCupom.Count & " cupons.", "Alteracao de Registros", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
      For lConta = 0 To lDataViewMovimentoCupom.Count - 1
        Try
          If oMovCupomFiscal.LocalizarCodigo(lDataViewMovimentoCupom.Item(lConta).Item("Empresa"), lDataViewMovimentoCupom.Item(lConta).Item("Codigo da ECF"), lDataViewMovimentoCupom.Item(lConta).Item("Numero do Cupom"), lDataViewMovimentoCupom.Item(lConta).Item("Data"), lDataViewMovimentoCupom.Item(lConta).Item("Ordem")) Then
            'pegando o Codigo do Grupo de Produtos
            If oProduto.LocalizarCodigo(lDataViewMovimentoCupom.Item(lConta).Item("Codigo do Produto")) Then
              oMovCupomFiscal.CodigoGrupo = oProduto.CodigoGrupo
            Else
              oMovCupomFiscal.CodigoGrupo = 0
            End If
            'alterando o cupom
            If Not oMovCupomFiscal.Alterar(lDataViewMovimentoCupom.Item(lConta).Item("Empresa"), lDataViewMovimentoCupom.Item(lConta).Item("Codigo da ECF"), lDataViewMovimentoCupom.Item(lConta).Item("Numero do Cupom"), lDataViewMovimentoCupom.Item(lConta).Item("Data"), lDataViewMovimentoCupom.Item(lConta).Item("Ordem")) Then
              MessageBox.Show("Não foi possível alterar registro do Cupom Fiscal." & lDataViewMovimentoCupom.Item(lConta).Item("Numero do Cupom"), "Erro de Integridade", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            End If
          Else
            MessageBox.Show("Não foi possível encontrar registro do Cupom Fiscal n.:" & lDataViewMovimentoCupom.Item(lConta).Item("Numero do Cupom"), "Erro de Integridade!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
          End If
        Catch ex As Exception
          MessageBox.Show("Erro nao identificado. Cupom n.:" & lDataViewMovimentoCupom.Item(lConta).Item("Numero do Cupom"), "Erro de Integridade!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
      Next
      AtualizacaoEspecial_2007_08_02_01 = True
    Catch ex As Exception
      MessageBox.Show("Erro na conversão do Cupom Fiscal.", "Erro não Identificado!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
    End Try
  End Function
  ''' <summary>
  ''' Builds item rows from every fiscal-receipt row. An item that exists gets the receipt row's
  ''' tax-rate and group codes. One that does not exist is inserted with the receipt row's values,
  ''' an increase of 0 and no embedded discount. The query goes through the item class's MontaDS,
  ''' but it reads Movimento_Cupom_Fiscal.
  ''' </summary>
  Private Function AtualizacaoEspecial_2007_09_27_01() As Boolean
    Dim oMovCupomFiscalItem As New CadastroDLL.cMovimentoCupomFiscalItem
    Dim lConta As Integer
    Dim lComando As String
    Dim lDataViewMovimentoCupomItem As DataView = New DataView
    Dim lDataSetMovimentoCupomItem As DataSet = New DataSet
    AtualizacaoEspecial_2007_09_27_01 = False

    Try
      'trazendo os cupons do movimento_cupom_fiscal
      lComando = ""
      lComando = lComando & "SELECT *"
      lComando = lComando & "  FROM Movimento_Cupom_Fiscal"
      lComando = lComando & " ORDER BY Data DESC"
      lDataSetMovimentoCupomItem = oMovCupomFiscalItem.MontaDS(lComando)
      lDataViewMovimentoCupomItem = lDataSetMovimentoCupomItem.Tables(0).DefaultView
      MessageBox.Show("Será alterado " & lDataViewMovimentoCupomItem.Count & " ítens de cupons.", "Alteracao de Registros", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
      For lConta = 0 To lDataViewMovimentoCupomItem.Count - 1
        Try
          If oMovCupomFiscalItem.LocalizarCodigo(lDataViewMovimentoCupomItem.Item(lConta).Item("Empresa"), lDataViewMovimentoCupomItem.Item(lConta).Item("Codigo da ECF"), lDataViewMovimentoCupomItem.Item(lConta).Item("Data"), lDataViewMovimentoCupomItem.Item(lConta).Item("Numero do Cupom"), lDataViewMovimentoCupomItem.Item(lConta).Item("Ordem")) Then
            oMovCupomFiscalItem.CodigoAliquota = lDataViewMovimentoCupomItem.Item(lConta).Item("Codigo da Aliquota")
            oMovCupomFiscalItem.CodigoGrupo = lDataViewMovimentoCupomItem.Item(lConta).Item("Codigo do Grupo")
            'alterando o cupom
            If Not oMovCupomFiscalItem.Alterar(lDataViewMovimentoCupomItem.Item(lConta).Item("Empresa"), lDataViewMovimentoCupomItem.Item(lConta).Item("Codigo da ECF"), lDataViewMovimentoCupomItem.Item(lConta).Item("Data"), lDataViewMovimentoCupomItem.Item(lConta).Item("Numero do Cupom"), lDataViewMovimentoCupomItem.Item(lConta).Item("Ordem")) Then
              MessageBox.Show("Não foi possível alterar registro do Item de Cupom Fiscal." & lDataViewMovimentoCupomItem.Item(lConta).Item("Numero do Cupom"), "Erro de Integridade", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            End If
          Else
            oMovCupomFiscalItem.Empresa = lDataViewMovimentoCupomItem.Item(lConta).Item("Empresa")
            oMovCupomFiscalItem.NumeroCupom = lDataViewMovimentoCupomItem.Item(lConta).Item("Numero do Cupom")
            oMovCupomFiscalItem.Data = lDataViewMovimentoCupomItem.Item(lConta).Item("Data")
            oMovCupomFiscalItem.Ordem = lDataViewMovimentoCupomItem.Item(lConta).Item("Ordem")
            oMovCupomFiscalItem.CodigoProduto = lDataViewMovimentoCupomItem.Item(lConta).Item("Codigo do Produto")
            oMovCupomFiscalItem.ValorUnitario = lDataViewMovimentoCupomItem.Item(lConta).Item("Valor Unitario")
            oMovCupomFiscalItem.Quantidade = lDataViewMovimentoCupomItem.Item(lConta).Item("Quantidade")
            oMovCupomFiscalItem.ValorTotal = lDataViewMovimentoCupomItem.Item(lConta).Item("Valor Total")
            oMovCupomFiscalItem.ItemCancelado = lDataViewMovimentoCupomItem.Item(lConta).Item("Item Cancelado")
            oMovCupomFiscalItem.ValorDesconto = lDataViewMovimentoCupomItem.Item(lConta).Item("Valor do Desconto")
            oMovCupomFiscalItem.ValorAcrescimo = 0
            oMovCupomFiscalItem.DescontoEmbutido = False
            oMovCupomFiscalItem.Periodo = lDataViewMovimentoCupomItem.Item(lConta).Item("Periodo")
            oMovCupomFiscalItem.TipoCombustivel = lDataViewMovimentoCupomItem.Item(lConta).Item("Tipo de Combustivel")
            oMovCupomFiscalItem.CodigoEcf = lDataViewMovimentoCupomItem.Item(lConta).Item("Codigo da ECF")
            oMovCupomFiscalItem.CodigoAliquota = lDataViewMovimentoCupomItem.Item(lConta).Item("Codigo da Aliquota")
            oMovCupomFiscalItem.CodigoGrupo = lDataViewMovimentoCupomItem.Item(lConta).Item("Codigo do Grupo")
            If Not oMovCupomFiscalItem.Incluir() Then
              MessageBox.Show("Não foi possível incluir registro do Item de Cupom Fiscal." & lDataViewMovimentoCupomItem.Item(lConta).Item("Numero do Cupom"), "Erro de Integridade", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            End If
          End If
        Catch ex As Exception
          MessageBox.Show("Erro nao identificado. Cupom n.:" & lDataViewMovimentoCupomItem.Item(lConta).Item("Numero do Cupom"), "Erro de Integridade!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
      Next
      AtualizacaoEspecial_2007_09_27_01 = True
    Catch ex As Exception
      MessageBox.Show("Erro na conversão do Item de Cupom Fiscal.", "Erro não Identificado!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
    End Try
  End Function
  ''' <summary>
  ''' Moves the discount of items marked Desconto Embutido into the receipt's embedded-discount
  ''' field, looking up the fiscal-receipt record with each item's key. For a marked item with
  ''' ValorDesconto 2.50, ValorDescontoEmbutido becomes 2.50 and ValorDesconto becomes 0. An
  ''' unmarked one gets ValorDescontoEmbutido 0.
  ''' </summary>
  Private Function AtualizacaoEspecial_2007_10_17_01() As Boolean
    Dim oMovCupomFiscal As New CadastroDLL.cMovimentoCupomFiscal
    Dim lConta As Integer
    Dim lComando As String
    Dim lDataViewMovimentoCupomItem As DataView = New DataView
    Dim lDataSetMovimentoCupomItem As DataSet = New DataSet
    AtualizacaoEspecial_2007_10_17_01 = False

    Try
      'trazendo os cupons_itens do movimento_cupom_fiscal_item
      lComando = ""
      lComando = lComando & "SELECT Empresa, Data, [Codigo da ECF], [Numero do Cupom], Ordem, [Desconto Embutido]"
      lComando = lComando & "  FROM Movimento_Cupom_Fiscal_Item"
      lComando = lComando & " ORDER BY Data DESC"
      lDataSetMovimentoCupomItem = oMovCupomFiscal.MontaDS(lComando)
      lDataViewMovimentoCupomItem = lDataSetMovimentoCupomItem.Tables(0).DefaultView
      MessageBox.Show("Será alterado " & lDataViewMovimentoCupomItem.Count & " cupons.", "Alteracao de Registros", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
      For lConta = 0 To lDataViewMovimentoCupomItem.Count - 1
        Try
          If oMovCupomFiscal.LocalizarCodigo(lDataViewMovimentoCupomItem.Item(lConta).Item("Empresa"), lDataViewMovimentoCupomItem.Item(lConta).Item("Codigo da ECF"), lDataViewMovimentoCupomItem.Item(lConta).Item("Numero do Cupom"), lDataViewMovimentoCupomItem.Item(lConta).Item("Data"), lDataViewMovimentoCupomItem.Item(lConta).Item("Ordem")) Then
            ' The column is used as a Boolean, so a DBNull there throws, and the row's Catch
            ' reports it as a row error.
            If lDataViewMovimentoCupomItem.Item(lConta).Item("Desconto Embutido") Then
              oMovCupomFiscal.ValorDescontoEmbutido = oMovCupomFiscal.ValorDesconto
              oMovCupomFiscal.ValorDesconto = 0
            Else
              oMovCupomFiscal.ValorDescontoEmbutido = 0
            End If
            'alterando o cupom
            If Not oMovCupomFiscal.Alterar(lDataViewMovimentoCupomItem.Item(lConta).Item("Empresa"), lDataViewMovimentoCupomItem.Item(lConta).Item("Codigo da ECF"), lDataViewMovimentoCupomItem.Item(lConta).Item("Numero do Cupom"), lDataViewMovimentoCupomItem.Item(lConta).Item("Data"), lDataViewMovimentoCupomItem.Item(lConta).Item("Ordem")) Then
              MessageBox.Show("Não foi possível alterar registro do Item de Cupom Fiscal." & lDataViewMovimentoCupomItem.Item(lConta).Item("Numero do Cupom"), "Erro de Integridade", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            End If
          Else
            MessageBox.Show("Não foi possível localizar registro do Cupom Fiscal." & lDataViewMovimentoCupomItem.Item(lConta).Item("Numero do Cupom"), "Erro de Integridade", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
          End If
        Catch ex As Exception
          MessageBox.Show("Erro nao identificado. Cupom n.:" & lDataViewMovimentoCupomItem.Item(lConta).Item("Numero do Cupom"), "Erro de Integridade!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
      Next
      AtualizacaoEspecial_2007_10_17_01 = True
    Catch ex As Exception
      MessageBox.Show("Erro na conversão do Item de Cupom Fiscal.", "Erro não Identificado!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
    End Try
  End Function
  ''' <summary>
  ''' Creates a header for every product-entry note that has none. Notes come from Entrada_Produto
  ''' grouped by company, date, number and type, with the items' cost summed; for example, items of
  ''' 10.00 and 5.50 give a TotalProduto and TotalNota of 15.50. Supplier, dates, user and note text
  ''' come from one item row of the note (TOP 1 with no ORDER BY). Notes that already have a header
  ''' are skipped, so a rerun adds none twice.
  ''' </summary>
  Private Function AtualizacaoEspecial_2008_09_01_01() As Boolean
    Dim oEntradaProdCabecalho As New CadastroDLL.cEntradaProdutoCabecalho
    Dim lConta As Integer
    Dim lComando As String
    Dim lDataViewEntradas As DataView = New DataView
    Dim lDataViewNotasProdutos As DataView = New DataView
    AtualizacaoEspecial_2008_09_01_01 = False

    Try
      'Pegando todas as entradas de nota com  produtos (Entrada_Produtos)
      lComando = ""
      lComando = lComando & "SELECT Empresa, [Data da Entrada], [Numero do Documento], [Tipo da Entrada], "
      lComando = lComando & "       SUM([Total do Custo]) AS Total"
      lComando = lComando & "  FROM Entrada_Produto"
      lComando = lComando & " GROUP BY Empresa, [Data da Entrada], [Numero do Documento], [Tipo da Entrada]"
      lComando = lComando & " ORDER BY [Data da Entrada] ASC"
      lDataViewEntradas = oEntradaProdCabecalho.MontaDS(lComando).Tables(0).DefaultView
      MessageBox.Show("Será verificado " & lDataViewEntradas.Count & " notas de entrada de produtos.", "Alteração de Registros", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
      For lConta = 0 To lDataViewEntradas.Count - 1
        Try
          If Not oEntradaProdCabecalho.LocalizarCodigo(lDataViewEntradas.Item(lConta).Item("Empresa"), lDataViewEntradas.Item(lConta).Item("Data da Entrada"), lDataViewEntradas.Item(lConta).Item("Numero do Documento")) Then
            'incluindo nova nota
            lComando = ""
            lComando = lComando & "SELECT TOP 1 [Codigo do Fornecedor], [Data da Digitacao], Observacao, "
            lComando = lComando & "       [Codigo do Usuario], SubEstoque"
            lComando = lComando & "  FROM Entrada_Produto"
            lComando = lComando & " WHERE Empresa = " & lDataViewEntradas.Item(lConta).Item("Empresa")
            lComando = lComando & "   AND [Data da Entrada] = " & preparaData(lDataViewEntradas.Item(lConta).Item("Data da Entrada"))
            lComando = lComando & "   AND [Numero do Documento] = " & preparaTexto(lDataViewEntradas.Item(lConta).Item("Numero do Documento"))
            lDataViewNotasProdutos = oEntradaProdCabecalho.MontaDS(lComando).Tables(0).DefaultView
            ' When no item row is found, the note stays without a header and a message is shown.
            If lDataViewNotasProdutos.Count > 0 Then
              'atribuindo valores a serem incluidos
              oEntradaProdCabecalho.Empresa = lDataViewEntradas.Item(lConta).Item("Empresa")
              oEntradaProdCabecalho.DataEntrada = lDataViewEntradas.Item(lConta).Item("Data da Entrada")
              oEntradaProdCabecalho.NumeroDocumento = lDataViewEntradas.Item(lConta).Item("Numero do Documento")
              oEntradaProdCabecalho.CodigoFornecedor = lDataViewNotasProdutos.Item(0).Item("Codigo do Fornecedor")
              oEntradaProdCabecalho.TipoEntrada = lDataViewEntradas.Item(lConta).Item("Tipo da Entrada")
              oEntradaProdCabecalho.SubEstoque = lDataViewNotasProdutos.Item(0).Item("SubEstoque")
              oEntradaProdCabecalho.TotalProduto = lDataViewEntradas.Item(lConta).Item("Total")
              oEntradaProdCabecalho.Desconto = 0
              oEntradaProdCabecalho.Substituicao = 0
              oEntradaProdCabecalho.Outros = 0
              oEntradaProdCabecalho.TotalNota = lDataViewEntradas.Item(lConta).Item("Total")
              oEntradaProdCabecalho.DataDigitacao = lDataViewNotasProdutos.Item(0).Item("Data da Digitacao")
              oEntradaProdCabecalho.CodigoUsuario = lDataViewNotasProdutos.Item(0).Item("Codigo do Usuario")
              oEntradaProdCabecalho.Observacao = lDataViewNotasProdutos.Item(0).Item("Observacao")
              If Not oEntradaProdCabecalho.Incluir() Then
                MessageBox.Show("Não foi possível incluir a Entrada de Produtos NF." & lDataViewEntradas.Item(lConta).Item("Numero do Documento"), "Erro de Integridade", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
              End If
            Else
              MessageBox.Show("Não foi possível localizar a Entrada de Produtos NF." & lDataViewEntradas.Item(lConta).Item("Numero do Documento"), "Erro de Integridade", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            End If
          End If
        Catch ex As Exception
          MessageBox.Show("Erro nao identificado. NF.:" & lDataViewEntradas.Item(lConta).Item("Numero do Documento"), "Erro de Integridade!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
      Next

      AtualizacaoEspecial_2008_09_01_01 = True
    Catch ex As Exception
      MessageBox.Show("Erro na conversão do Entrada de Produto.", "Erro não Identificado!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
    End Try
  End Function
  ''' <summary>
  ''' Adds an administration-rate row for every company and every card, carrying the card's cost
  ''' rate; for example, 3 companies and 4 cards give 12 inserts. Each insert has its own Try, and
  ''' failures only show messages.
  ''' </summary>
  Private Function AtualizacaoEspecial_2009_06_28_01() As Boolean
    Dim oTaxaAdmCartao As New CadastroDLL.cTaxaAdmCartaoCredito
    Dim lConta, lConta1 As Integer
    Dim lComando As String
    Dim lDataViewCartaoCredito As DataView = New DataView
    Dim lDataViewEmpresas As DataView = New DataView
    AtualizacaoEspecial_2009_06_28_01 = False

    Try
      'trazendo os Cartões
      lComando = ""
      lComando = lComando & "SELECT Codigo, [Taxa de Custo]"
      lComando = lComando & "  FROM Cartao_Credito"
      lComando = lComando & " ORDER BY Codigo ASC"
      lDataViewCartaoCredito = Conectar.MontaDS(lComando, "Cartao_Credito").Tables(0).DefaultView
      'trazendo as Empresas
      lComando = ""
      lComando = lComando & "SELECT Codigo"
      lComando = lComando & "  FROM Empresas"
      lComando = lComando & " ORDER BY Codigo ASC"
      lDataViewEmpresas = Conectar.MontaDS(lComando, "Empresas").Tables(0).DefaultView

      ' Companies form the outer loop, so each company gets the full list of cards before the next
      ' company starts.
      For lConta1 = 0 To lDataViewEmpresas.Count - 1
        For lConta = 0 To lDataViewCartaoCredito.Count - 1
          Try
            oTaxaAdmCartao.Empresa = lDataViewEmpresas.Item(lConta1).Item("Codigo")
            oTaxaAdmCartao.Codigo = lDataViewCartaoCredito.Item(lConta).Item("Codigo")
            oTaxaAdmCartao.TaxaCusto = lDataViewCartaoCredito.Item(lConta).Item("Taxa de Custo")
            If Not oTaxaAdmCartao.Incluir Then
              MessageBox.Show("Não foi possível incluir a Taxa de Adm de Cartao de Credito." & lDataViewCartaoCredito.Item(lConta).Item("Codigo"), "Erro de Integridade", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            End If
          Catch ex As Exception
            MessageBox.Show("Erro nao identificado. Cod.Cartao:" & lDataViewCartaoCredito.Item(lConta).Item("Codigo"), "Erro de Integridade!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
          End Try
        Next
      Next

      AtualizacaoEspecial_2009_06_28_01 = True
    Catch ex As Exception
      MessageBox.Show("Erro na criação dos registros na tabela TaxaAdmCartaoCredito.", "Erro não Identificado!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
    End Try

  End Function
  ''' <summary>
  ''' Always returns False, so a step that names this routine ends the update run, unmarked.
  ''' </summary>
  Private Function AtualizacaoEspecial_2010_07_08_01() As Boolean
    Return False
  End Function
  ''' <summary>
  ''' Always returns False, like the routine above.
  ''' </summary>
  Private Function AtualizacaoEspecial_2010_07_08_08() As Boolean
    Return False
  End Function
  ''' <summary>
  ''' Sets the tank number of every Entrada_Combustivel row to the first tank of that row's fuel
  ''' type in its company, or to 0 when the company has none. NomeTabela tells the entry class which
  ''' table LocalizarCodigo and Alterar use.
  ''' </summary>
  Private Function AtualizacaoEspecial_2010_10_08_05() As Boolean
    Dim oEntradaCombustivel As New CadastroDLL.cEntradaCombustivel
    Dim lConta As Integer
    Dim oTanqueCombustivel As New CadastroDLL.cTanqueCombustivel
    Dim lComando As String
    Dim lDataViewEntrada As DataView = New DataView

    AtualizacaoEspecial_2010_10_08_05 = False
    oEntradaCombustivel.NomeTabela = "Entrada_Combustivel"
    Try
      'trazendo as entradas do movimento
      lComando = ""
      lComando = lComando & "SELECT Empresa, Data, [Tipo de Combustivel], [Numero da Nota], Item"
      lComando = lComando & "  FROM Entrada_Combustivel"
      lComando = lComando & " ORDER BY Empresa ASC, Data ASC, [Tipo de Combustivel] ASC, [Numero da Nota] ASC, Item ASC"
      lDataViewEntrada = Conectar.MontaDS(lComando, "Entrada_Combustivel").Tables(0).DefaultView

      For lConta = 0 To lDataViewEntrada.Count - 1
        If oEntradaCombustivel.LocalizarCodigo(lDataViewEntrada.Item(lConta).Item("Empresa"), _
                                               lDataViewEntrada.Item(lConta).Item("Data"), _
                                               lDataViewEntrada.Item(lConta).Item("Tipo de Combustivel"), _
                                               lDataViewEntrada.Item(lConta).Item("Numero da Nota"), _
                                               lDataViewEntrada.Item(lConta).Item("Item")) Then
          'buscando o primeiro tanque do tipo de combustivel
          If Not oTanqueCombustivel.LocalizarPrimeiroTanqueComb _
              (lDataViewEntrada.Item(lConta).Item("Empresa"), _
               lDataViewEntrada.Item(lConta).Item("Tipo de Combustivel")) Then
            ' Reset because oTanqueCombustivel is reused from row to row; without it, a number
            ' left from an earlier row could be written.
            oTanqueCombustivel.NumeroTanque = 0
          End If
          'alterando o numero do tanque da entrada de combustivel
          oEntradaCombustivel.NumeroTanque = oTanqueCombustivel.NumeroTanque
          If Not oEntradaCombustivel.Alterar _
              (lDataViewEntrada.Item(lConta).Item("Empresa"), _
               lDataViewEntrada.Item(lConta).Item("Data"), _
               lDataViewEntrada.Item(lConta).Item("Tipo de Combustivel"), _
               lDataViewEntrada.Item(lConta).Item("Numero da Nota"), _
               lDataViewEntrada.Item(lConta).Item("Item")) Then
            MessageBox.Show("Não foi possível alterar registro de Entrada de Combustivel.", "Erro de Integridade", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
          End If
        Else
          MessageBox.Show("Não foi possível localizar registro de Entrada de Combustivel.", "Erro de Integridade", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End If

      Next

      AtualizacaoEspecial_2010_10_08_05 = True
    Catch ex As Exception
      MessageBox.Show("Erro na atribuição ao campo Numero do Tanque na tabela Entrada_Combustivel.", "Erro não Identificado!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)

    End Try
  End Function
  ''' <summary>
  ''' The same tank conversion, applied to the Entrada_Combustivel_LMC table.
  ''' </summary>
  Private Function AtualizacaoEspecial_2010_10_08_06() As Boolean
    Dim oEntradaCombustivel As New CadastroDLL.cEntradaCombustivel
    Dim lConta As Integer
    Dim oTanqueCombustivel As New CadastroDLL.cTanqueCombustivel
    Dim lComando As String
    Dim lDataViewEntrada As DataView = New DataView

    AtualizacaoEspecial_2010_10_08_06 = False
    oEntradaCombustivel.NomeTabela = "Entrada_Combustivel_LMC"
    Try
      'trazendo as entradas do movimento
      lComando = ""
      lComando = lComando & "SELECT Empresa, Data, [Tipo de Combustivel], [Numero da Nota], Item"
      lComando = lComando & "  FROM Entrada_Combustivel_LMC"
      lComando = lComando & " ORDER BY Empresa ASC, Data ASC, [Tipo de Combustivel] ASC, [Numero da Nota] ASC, Item ASC"
      lDataViewEntrada = Conectar.MontaDS(lComando, "Entrada_Combustivel_LMC").Tables(0).DefaultView

      For lConta = 0 To lDataViewEntrada.Count - 1
        If oEntradaCombustivel.LocalizarCodigo(lDataViewEntrada.Item(lConta).Item("Empresa"), _
                                               lDataViewEntrada.Item(lConta).Item("Data"), _
                                               lDataViewEntrada.Item(lConta).Item("Tipo de Combustivel"), _
                                               lDataViewEntrada.Item(lConta).Item("Numero da Nota"), _
                                               lDataViewEntrada.Item(lConta).Item("Item")) Then
          'buscando o primeiro tanque do tipo de combustivel
          If Not oTanqueCombustivel.LocalizarPrimeiroTanqueComb _
              (lDataViewEntrada.Item(lConta).Item("Empresa"), _
               lDataViewEntrada.Item(lConta).Item("Tipo de Combustivel")) Then
            oTanqueCombustivel.NumeroTanque = 0
          End If
          'alterando o numero do tanque da entrada de combustivel
          oEntradaCombustivel.NumeroTanque = oTanqueCombustivel.NumeroTanque
          If Not oEntradaCombustivel.Alterar _
              (lDataViewEntrada.Item(lConta).Item("Empresa"), _
               lDataViewEntrada.Item(lConta).Item("Data"), _
               lDataViewEntrada.Item(lConta).Item("Tipo de Combustivel"), _
               lDataViewEntrada.Item(lConta).Item("Numero da Nota"), _
               lDataViewEntrada.Item(lConta).Item("Item")) Then
            MessageBox.Show("Não foi possível alterar registro de Entrada de Combustivel.", "Erro de Integridade", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
          End If
        Else
          MessageBox.Show("Não foi possível localizar registro de Entrada de Combustivel.", "Erro de Integridade", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End If

      Next

      AtualizacaoEspecial_2010_10_08_06 = True
    Catch ex As Exception
      MessageBox.Show("Erro na atribuição ao campo Numero do Tanque na tabela Entrada_Combustivel_LMC.", "Erro não Identificado!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
    End Try
  End Function
  ''' <summary>
  ''' Numbers the products of each product-entry note 1, 2, 3… in product-code order and stores the
  ''' number as Ordem. For example, products 300, 105 and 210 of one note get 3, 1 and 2. The
  ''' counter also advances for a row that cannot be found, which leaves a gap in that note's
  ''' numbers.
  ''' </summary>
  Private Function AtualizacaoEspecial_2011_07_25_01() As Boolean
    Dim oEntradaProduto As New CadastroDLL.cEntradaProduto
    Dim lConta1, lConta2, lConta3 As Integer
    Dim lComando As String
    Dim lDataViewNotasProduto As DataView = New DataView
    Dim lDataViewEntradaProduto As DataView = New DataView
    AtualizacaoEspecial_2011_07_25_01 = False

    Try
      'trazendo as entradas
      lComando = ""
      lComando = lComando & "SELECT Empresa, [Data da Entrada], [Numero do Documento]"
      lComando = lComando & "  FROM EntradaProdutoCabecalho"
      lComando = lComando & " ORDER BY Empresa ASC, [Data da Entrada] ASC, [Numero do Documento] ASC"
      lDataViewNotasProduto = Conectar.MontaDS(lComando, "EntradaProdutoCabecalho").Tables(0).DefaultView
      For lConta1 = 0 To lDataViewNotasProduto.Count - 1
        ' The counter restarts at 0 for each note.
        lConta3 = 0
        'trazendo os produtos
        lComando = ""
        lComando = lComando & "SELECT [Codigo do Produto]"
        lComando = lComando & "  FROM Entrada_Produto"
        lComando = lComando & " WHERE Empresa = " & lDataViewNotasProduto.Item(lConta1).Item("Empresa")
        lComando = lComando & "   AND [Data da Entrada] = " & preparaData(lDataViewNotasProduto.Item(lConta1).Item("Data da Entrada"))
        lComando = lComando & "   AND [Numero do Documento] = " & preparaTexto(lDataViewNotasProduto.Item(lConta1).Item("Numero do Documento"))
        lComando = lComando & " ORDER BY [Codigo do Produto]"
        lDataViewEntradaProduto = Conectar.MontaDS(lComando, "Entrada_Produto").Tables(0).DefaultView
        For lConta2 = 0 To lDataViewEntradaProduto.Count - 1
          lConta3 = lConta3 + 1
          If oEntradaProduto.LocalizarCodigo(lDataViewNotasProduto.Item(lConta1).Item("Empresa"), _
                                             lDataViewNotasProduto.Item(lConta1).Item("Data da Entrada"), _
                                             lDataViewEntradaProduto.Item(lConta2).Item("Codigo do Produto"), _
                                             lDataViewNotasProduto.Item(lConta1).Item("Numero do Documento")) Then
            oEntradaProduto.Ordem = lConta3
            If Not oEntradaProduto.Alterar(lDataViewNotasProduto.Item(lConta1).Item("Empresa"), _
                                           lDataViewNotasProduto.Item(lConta1).Item("Data da Entrada"), _
                                           lDataViewEntradaProduto.Item(lConta2).Item("Codigo do Produto"), _
                                           lDataViewNotasProduto.Item(lConta1).Item("Numero do Documento")) Then
              MessageBox.Show("Não foi possível alterar registro de Entrada de Produto.", "Erro de Integridade", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            End If
          Else
            MessageBox.Show("Não foi possível localizar registro de Entrada de Produto.", "Erro de Integridade", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
          End If


        Next

      Next

      AtualizacaoEspecial_2011_07_25_01 = True
    Catch ex As Exception
      MessageBox.Show("Erro na atribuição ao campo Ordem na tabela Entrada_Produto.", "Erro não Identificado!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
    End Try
  End Function
  ''' <summary>
  ''' Numbers the rows of each fuel-entry note in the given table, in order of fuel type and then
  ''' item, and stores the numbers through zzConversaoDefineOrdem. For example, a note with rows
  ''' (A,2), (B,1) and (A,1) gives (A,1)→1, (A,2)→2 and (B,1)→3. CShort overflows past 32767 rows in
  ''' one note, which throws and ends the routine with False.
  ''' </summary>
  Private Function AtualizacaoEspecial_2011_07_25_02(ByVal pNomeTabela As String) As Boolean
    Dim oEntradaCombustivel As New CadastroDLL.cEntradaCombustivel
    Dim lConta1, lConta2, lConta3 As Integer
    Dim lComando As String
    Dim lDataViewEntrada As DataView = New DataView
    Dim lDataViewEntradaCombustivel As DataView = New DataView
    AtualizacaoEspecial_2011_07_25_02 = False
    oEntradaCombustivel.NomeTabela = pNomeTabela

    Try
      'trazendo as entradas
      lComando = ""
      lComando = lComando & "SELECT Empresa, Data, [Numero da Nota]"
      lComando = lComando & "  FROM " & pNomeTabela
      lComando = lComando & " GROUP BY Empresa, Data, [Numero da Nota]"
      lComando = lComando & " ORDER BY Empresa, Data, [Numero da Nota]"
      lDataViewEntrada = Conectar.MontaDS(lComando, pNomeTabela).Tables(0).DefaultView
      ' Each group is one note: one company, date and note number.
      For lConta1 = 0 To lDataViewEntrada.Count - 1
        lConta3 = 0
        'trazendo as entradas de combustivel
        lComando = ""
        lComando = lComando & "SELECT [Tipo de Combustivel], Item"
        lComando = lComando & "  FROM " & pNomeTabela
        lComando = lComando & " WHERE Empresa = " & lDataViewEntrada.Item(lConta1).Item("Empresa")
        lComando = lComando & "   AND Data = " & preparaData(lDataViewEntrada.Item(lConta1).Item("Data"))
        lComando = lComando & "   AND [Numero da Nota] = " & preparaTexto(lDataViewEntrada.Item(lConta1).Item("Numero da Nota"))
        lComando = lComando & " ORDER BY [Tipo de Combustivel], Item"
        lDataViewEntradaCombustivel = Conectar.MontaDS(lComando, pNomeTabela).Tables(0).DefaultView
        For lConta2 = 0 To lDataViewEntradaCombustivel.Count - 1
          lConta3 = lConta3 + 1
          If Not oEntradaCombustivel.zzConversaoDefineOrdem(lDataViewEntrada.Item(lConta1).Item("Empresa"), _
                                                             lDataViewEntrada.Item(lConta1).Item("Data"), _
                                                             lDataViewEntradaCombustivel.Item(lConta2).Item("Tipo de Combustivel"), _
                                                             lDataViewEntrada.Item(lConta1).Item("Numero da Nota"), _
                                                             lDataViewEntradaCombustivel.Item(lConta2).Item("Item"), _
                                                             CShort(lConta3)) Then
            MessageBox.Show("Não foi possível alterar registro de Entrada de Combustivel." & vbNewLine & _
                            "Codigo do Produto não alterado.", "Erro de Integridade", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
          End If
        Next

      Next

      AtualizacaoEspecial_2011_07_25_02 = True
    Catch ex As Exception
      MessageBox.Show("Erro na atribuição ao campo Ordem na tabela " & pNomeTabela & ".", "Erro não Identificado!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
    End Try
  End Function
  ''' <summary>
  ''' Stores in each fuel-entry row of the given table the product of a pump for its fuel type. Rows
  ''' are read sorted by fuel type, so the pump query runs only when the type changes, and its
  ''' result is reused for the rows that follow.
  ''' </summary>
  Private Function AtualizacaoEspecial_2011_08_03_01(ByVal pNomeTabela As String) As Boolean
    Dim oEntradaCombustivel As New CadastroDLL.cEntradaCombustivel
    Dim lConta As Integer
    Dim lCodigoProduto As Short
    Dim lComando As String
    Dim lDataViewEntrada As DataView = New DataView
    Dim lDataViewBombaComb As DataView = New DataView
    Dim lTipoCombustivel As String = ""
    lCodigoProduto = 0
    AtualizacaoEspecial_2011_08_03_01 = False
    oEntradaCombustivel.NomeTabela = pNomeTabela

    Try
      'trazendo as diversas entradas da tabela para alteração
      lComando = ""
      lComando = lComando & "SELECT Empresa, Data, [Tipo de Combustivel], [Numero da Nota], Item"
      lComando = lComando & "  FROM " & pNomeTabela
      lComando = lComando & " ORDER BY [Tipo de Combustivel], Empresa, Data, [Numero da Nota], Item"
      lDataViewEntrada = Conectar.MontaDS(lComando, pNomeTabela).Tables(0).DefaultView
      For lConta = 0 To lDataViewEntrada.Count - 1
        'tenho outro tipo de combustivel ==> preciso buscar o produto dele
        If lDataViewEntrada.Item(lConta).Item("Tipo de Combustivel") <> lTipoCombustivel Then
          lTipoCombustivel = lDataViewEntrada.Item(lConta).Item("Tipo de Combustivel")
          lCodigoProduto = 0
          'pegando um produto ligado ao novo tipo de combustivel
          lComando = ""
          ' The pump with the lowest Codigo for the current row's company and fuel type; with no
          ' such pump, the product stays 0.
          lComando = lComando & "SELECT TOP 1 [Codigo do Produto]"
          lComando = lComando & "  FROM Bomba"
          lComando = lComando & " WHERE Empresa = " & lDataViewEntrada.Item(lConta).Item("Empresa")
          lComando = lComando & "   AND [Tipo de Combustivel] = " & preparaTexto(lDataViewEntrada.Item(lConta).Item("Tipo de Combustivel"))
          lComando = lComando & " ORDER BY Codigo"
          lDataViewBombaComb = Conectar.MontaDS(lComando, "Bomba").Tables(0).DefaultView
          If lDataViewBombaComb.Count > 0 Then
            lCodigoProduto = lDataViewBombaComb.Item(0).Item("Codigo do Produto")
          End If
        End If
        'Colocando o produto ligado ao Tipo de Combustivel Na EntradaCombustivel
        If Not oEntradaCombustivel.zzConversaoDefineCodigoProduto(lDataViewEntrada.Item(lConta).Item("Empresa"), _
                                                                   lDataViewEntrada.Item(lConta).Item("Data"), _
                                                                   lDataViewEntrada.Item(lConta).Item("Tipo de Combustivel"), _
                                                                   lDataViewEntrada.Item(lConta).Item("Numero da Nota"), _
                                                                   lDataViewEntrada.Item(lConta).Item("Item"), _
                                                                   lCodigoProduto) Then
          MessageBox.Show("Não foi possível alterar registro de Entrada de Combustivel." & vbNewLine & _
                          "Codigo do Produto não alterado.", "Erro de Integridade", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End If
      Next

      AtualizacaoEspecial_2011_08_03_01 = True
    Catch ex As Exception
      MessageBox.Show("Erro na atribuição ao campo [Codigo do Produto] na tabela " & pNomeTabela & ".", "Erro não Identificado!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
    End Try
  End Function
  ''' <summary>
  ''' Copies Data from each outgoing-note header into the matching MovimentoNFe and MovimentoNFeXml
  ''' records, found by company, series and number. A record that does not exist is passed over
  ''' without a message.
  ''' </summary>
  Private Function AtualizacaoEspecial_2011_08_10_01() As Boolean
    Dim oMovNFe As New CadastroDLL.cMovimentoNFe
    Dim oMovNFeXml As New CadastroDLL.cMovimentoNFeXml
    Dim lConta As Integer
    Dim lComando As String
    Dim lDataViewMovNFe As DataView = New DataView

    AtualizacaoEspecial_2011_08_10_01 = False
    Try
      'trazendo as entradas 
      lComando = ""
      lComando = lComando & "SELECT Empresa, Data, Serie, Numero"
      lComando = lComando & "  FROM MovimentoNotaFiscalSaidaCabecalho"
      lComando = lComando & " ORDER BY Empresa ASC, Data ASC, Serie ASC, Numero ASC"
      lDataViewMovNFe = Conectar.MontaDS(lComando, "MovimentoNotaFiscalSaidaCabecalho").Tables(0).DefaultView

      For lConta = 0 To lDataViewMovNFe.Count - 1
        'alterando o MovimentoNFe 
        If oMovNFe.LocalizarCodigo(lDataViewMovNFe.Item(lConta).Item("Empresa"), _
                                   lDataViewMovNFe.Item(lConta).Item("Serie"), _
                                   lDataViewMovNFe.Item(lConta).Item("Numero")) Then

          oMovNFe.Data = lDataViewMovNFe.Item(lConta).Item("Data")

          If Not oMovNFe.Alterar(lDataViewMovNFe.Item(lConta).Item("Empresa"), _
                                 lDataViewMovNFe.Item(lConta).Item("Serie"), _
                                 lDataViewMovNFe.Item(lConta).Item("Numero")) Then
            MessageBox.Show("Não foi possível alterar registro de MovimentoNFe.", "Erro de Integridade", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
          End If
        Else

        End If
        'alterando o MovimentoNFeXml 
        If oMovNFeXml.LocalizarCodigo(lDataViewMovNFe.Item(lConta).Item("Empresa"), _
                                      lDataViewMovNFe.Item(lConta).Item("Serie"), _
                                      lDataViewMovNFe.Item(lConta).Item("Numero")) Then
          oMovNFeXml.Data = lDataViewMovNFe.Item(lConta).Item("Data")

          If Not oMovNFeXml.Alterar(lDataViewMovNFe.Item(lConta).Item("Empresa"), _
                                    lDataViewMovNFe.Item(lConta).Item("Serie"), _
                                    lDataViewMovNFe.Item(lConta).Item("Numero")) Then
            MessageBox.Show("Não foi possível alterar registro de MovimentoNFeXml.", "Erro de Integridade", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
          End If
        Else

        End If

      Next

      AtualizacaoEspecial_2011_08_10_01 = True
    Catch ex As Exception
      MessageBox.Show("Erro na atribuição ao campo Ordem na tabela Entrada_Produto.", "Erro não Identificado!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
    End Try
  End Function
  ''' <summary>
  ''' Rebuilds index idCodigo of MovimentoCat52 through ConectarNuvem, as a unique index over
  ''' Empresa, ECF code, Data and file name. The drop must succeed before the create is tried. If
  ''' existing rows repeat those four values, the unique index cannot be created and the routine
  ''' returns False.
  ''' </summary>
  Private Function AtualizacaoEspecial_2012_12_06_01() As Boolean
    Dim lComando As String

    AtualizacaoEspecial_2012_12_06_01 = False
    Try
      lComando = "DROP INDEX MovimentoCat52.idCodigo"
      If ConectarNuvem.ExecutaComandoSQLSemRetorno(lComando, 400) Then
        lComando = "CREATE UNIQUE NONCLUSTERED INDEX idCodigo On MovimentoCat52"
        lComando = lComando & "      ("
        lComando = lComando & "      Empresa,"
        lComando = lComando & "      [Codigo da ECF],"
        lComando = lComando & "      Data,"
        lComando = lComando & "      [Nome do Arquivo]"
        lComando = lComando & "      )"
        If ConectarNuvem.ExecutaComandoSQLSemRetorno(lComando, 400) Then
          AtualizacaoEspecial_2012_12_06_01 = True
        Else
          MessageBox.Show("Não foi possível criar o índice 'idCodigo' da tabela 'MovimentoCat52'.", "Erro de Execução No Banco.", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End If
      Else
        MessageBox.Show("Não foi possível Remove o índice 'idCodigo' da tabela 'MovimentoCat52'.", "Erro de Execução No Banco.", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
      End If

    Catch ex As Exception
      MessageBox.Show("Erro ao Remove/Criar o índice 'idCodigo' da tabela 'MovimentoCat52'.", "Erro não Identificado!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)

    End Try

  End Function

  ''' <summary>
  ''' Copies every PercentualImposto row from the ConexaoAzure source into the local
  ''' PercentualImposto table through Conectar, one INSERT per row. A source that cannot be opened
  ''' ends the routine at FimSub with False.
  ''' </summary>
  Private Function AtualizacaoEspecial_2014_05_29_01() As Boolean
    Dim oMovNFe As New CadastroDLL.cMovimentoNFe
    Dim oMovNFeXml As New CadastroDLL.cMovimentoNFeXml
    Dim lConta As Integer
    Dim lComando As String
    Dim lDataViewMovimento As DataView = New DataView

    AtualizacaoEspecial_2014_05_29_01 = False
    Try
      If Not ConexaoAzure.AbreConexao() Then
        MessageBox.Show("Não foi possível abrir conexão com Azure Mobile.", "Erro de Conexão", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        GoTo FimSub
      End If
    Catch ex As Exception
      Call CriaLogSGP(Me.Name & ":AtualizacaoEspecial_2014_05_29_01 - Erro inesperado", ex.ToString, gConnectionString)
      GoTo FimSub
    End Try

    Try
      'trazendo as entradas 
      lComando = ""
      lComando = lComando & "SELECT Id_PercentualImposto, Tabela_PercentualImposto, Codigo_PercentualImposto,"
      lComando = lComando & " Ex_PercentualImposto, Nome_PercentualImposto, AliquotaNacional_PercentualImposto,"
      lComando = lComando & " AliquotaImportada_PercentualImposto"
      lComando = lComando & "  FROM PercentualImposto"
      lComando = lComando & " ORDER BY Id_PercentualImposto ASC"
      lDataViewMovimento = ConexaoAzure.MontaDS(lComando).Tables(0).DefaultView
      For lConta = 0 To lDataViewMovimento.Count - 1
        'incluindo o PercentualImposto
        lComando = "INSERT INTO PercentualImposto ( Tabela, Codigo, Ex, Nome, [Aliquota Nacional], [Aliquota Importada] ) VALUES ( "
        ' Tabela and Ex are written without quotes; Codigo and Nome are quoted, and Nome passes
        ' through VerificaCaracterEspecial first.
        lComando = lComando & lDataViewMovimento.Item(lConta).Item("Tabela_PercentualImposto") & ", "
        lComando = lComando & "'" & lDataViewMovimento.Item(lConta).Item("Codigo_PercentualImposto") & "', "
        lComando = lComando & lDataViewMovimento.Item(lConta).Item("Ex_PercentualImposto") & ", "
        lComando = lComando & "'" & VerificaCaracterEspecial(lDataViewMovimento.Item(lConta).Item("Nome_PercentualImposto")) & "', "
        ' Rates are turned into text and any comma becomes a dot, so a rate formatted as 12,5 is
        ' written as 12.5.
        lComando = lComando & Convert.ToString(lDataViewMovimento.Item(lConta).Item("AliquotaNacional_PercentualImposto")).Replace(",", ".") & ", "
        lComando = lComando & Convert.ToString(lDataViewMovimento.Item(lConta).Item("AliquotaImportada_PercentualImposto")).Replace(",", ".") & " )"
        ' A failed insert shows a message and the copy goes on; the routine still returns True.
        If Not Conectar.ExecutaComandoSQLSemRetorno(lComando, 500) Then
          MessageBox.Show("Não foi possível incluir registro de PercentualImposto.", "Erro de Integridade", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End If
      Next

      AtualizacaoEspecial_2014_05_29_01 = True
    Catch ex As Exception
      MessageBox.Show("Erro na atribuição ao campo Ordem na tabela Entrada_Produto.", "Erro não Identificado!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
    End Try

    ' The source connection is closed after the copy whether the loop finished or threw; the
    ' routine returns True only when the copy finished.
    If Not ConexaoAzure.FechaConexao Then
      MessageBox.Show("Não foi possível fechar conexão com Azure Mobile.", "Erro de Conexão", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
    End If
FimSub:
  End Function
  ''' <summary>
  ''' Adds the CARTA FRETE account for every company: a chart-of-accounts entry under group 11203, a
  ''' standard entry that debits it, and a cash integration with the same accounts. The next account
  ''' code and reduced number are computed once, from company 1's chart, and the same values are
  ''' written for every company. Failed inserts only show messages.
  ''' </summary>
  Private Function AtualizacaoEspecial_2016_01_11_01() As Boolean
    'para incluir as contas da CARTA FRETE
    Dim lConta As Integer
    Dim lDataView As DataView = New DataView
    Dim lComando As String
    Dim oPlanoConta As New CadastroDLL.cPlanoConta
    Dim oLancamento As New CadastroDLL.cLancamentoPadrao
    Dim oIntegracaoCaixa As New CadastroDLL.cIntegracaoCaixa
    Dim lNome As Object = "CARTA FRETE"
    Dim lCodigoPlano As String
    Dim lContaReduzida As Short
    AtualizacaoEspecial_2016_01_11_01 = False

    Try
      lCodigoPlano = oPlanoConta.ProximaConta(1, "11203")
      lContaReduzida = oPlanoConta.ProximaContaReduzida(1)
      'trazendo as empresas
      lComando = ""
      lComando = lComando & "SELECT Codigo"
      lComando = lComando & "  FROM Empresas"
      lComando = lComando & " ORDER BY Codigo ASC"
      lDataView = Conectar.MontaDS(lComando, "Empresas").Tables(0).DefaultView

      ' Each company gets all three inserts before the next company starts, so a failure in one
      ' insert does not stop the other two.
      For lConta = 0 To lDataView.Count - 1
        'Incluindo no plano de contas
        oPlanoConta.Empresa = lDataView.Item(lConta).Item("Codigo")
        oPlanoConta.Codigo = lCodigoPlano
        oPlanoConta.Nome = lNome
        oPlanoConta.CodigoGrupo = "11203"
        oPlanoConta.TipoConta = "A"
        oPlanoConta.ContaReduzida = lContaReduzida
        If Not oPlanoConta.Incluir Then
          MessageBox.Show("Não foi possível incluir o registro no plano de contas." & oPlanoConta.Codigo, "Erro de Integridade", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End If
        'Incluindo no lançamento padrao
        oLancamento.Empresa = lDataView.Item(lConta).Item("Codigo")
        oLancamento.Codigo = 30
        oLancamento.Nome = lNome
        oLancamento.ContaDebito = lCodigoPlano
        oLancamento.ContaCredito = "111010001"
        oLancamento.CodigoPrograma = 200
        oLancamento.InformaNumeroDocumento = False
        oLancamento.InformaComplemento = False
        oLancamento.NomePlanoDebito = False
        oLancamento.NomePlanoCredito = False
        If Not oLancamento.Incluir Then
          MessageBox.Show("Não foi possível incluir o registro no Lançamento Padrão." & oLancamento.Codigo, "Erro de Integridade", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End If
        'Incluindo na Integração Caixa
        oIntegracaoCaixa.Empresa = lDataView.Item(lConta).Item("Codigo")
        oIntegracaoCaixa.NomeIntegracao = lNome
        oIntegracaoCaixa.ContaDebito = lCodigoPlano
        oIntegracaoCaixa.ContaCredito = "111010001"
        oIntegracaoCaixa.HistoricoPadrao = 39
        If Not oIntegracaoCaixa.Incluir Then
          MessageBox.Show("Não foi possível incluir o registro no Integração Caixa." & oIntegracaoCaixa.NomeIntegracao, "Erro de Integridade", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End If
      Next
      AtualizacaoEspecial_2016_01_11_01 = True
    Catch ex As Exception
      MessageBox.Show("Erro na criação dos registros para CARTA FRETE.", "Erro não Identificado!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
    End Try
  End Function
  ''' <summary>
  ''' The same three inserts for DESCONTO CARTÃO FIDELIDADE, under group 46101, with standard entry
  ''' code 31 and its own fixed program and history codes.
  ''' </summary>
  Private Function AtualizacaoEspecial_2016_04_12_01() As Boolean
    'para incluir as contas da DESCONTO CARTÃO FIDELIDADE
    Dim lConta As Integer
    Dim lDataView As DataView = New DataView
    Dim lComando As String
    Dim oPlanoConta As New CadastroDLL.cPlanoConta
    Dim oLancamento As New CadastroDLL.cLancamentoPadrao
    Dim oIntegracaoCaixa As New CadastroDLL.cIntegracaoCaixa
    Dim lNome As Object = "DESCONTO CARTÃO FIDELIDADE"
    Dim lCodigoPlano As String
    Dim lContaReduzida As Short
    AtualizacaoEspecial_2016_04_12_01 = False

    Try
      lCodigoPlano = oPlanoConta.ProximaConta(1, "46101")
      lContaReduzida = oPlanoConta.ProximaContaReduzida(1)
      'trazendo as empresas
      lComando = ""
      lComando = lComando & "SELECT Codigo"
      lComando = lComando & "  FROM Empresas"
      lComando = lComando & " ORDER BY Codigo ASC"
      lDataView = Conectar.MontaDS(lComando, "Empresas").Tables(0).DefaultView

      For lConta = 0 To lDataView.Count - 1
        'Incluindo no plano de contas
        oPlanoConta.Empresa = lDataView.Item(lConta).Item("Codigo")
        oPlanoConta.Codigo = lCodigoPlano
        oPlanoConta.Nome = lNome
        oPlanoConta.CodigoGrupo = "46101"
        oPlanoConta.TipoConta = "A"
        oPlanoConta.ContaReduzida = lContaReduzida
        If Not oPlanoConta.Incluir Then
          MessageBox.Show("Não foi possível incluir o registro no plano de contas." & oPlanoConta.Codigo, "Erro de Integridade", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End If
        'Incluindo no lançamento padrao
        oLancamento.Empresa = lDataView.Item(lConta).Item("Codigo")
        oLancamento.Codigo = 31
        oLancamento.Nome = lNome
        oLancamento.ContaDebito = lCodigoPlano
        oLancamento.ContaCredito = "111010001"
        oLancamento.CodigoPrograma = 218
        oLancamento.InformaNumeroDocumento = False
        oLancamento.InformaComplemento = False
        oLancamento.NomePlanoDebito = False
        oLancamento.NomePlanoCredito = False
        If Not oLancamento.Incluir Then
          MessageBox.Show("Não foi possível incluir o registro no Lançamento Padrão." & oLancamento.Codigo, "Erro de Integridade", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End If
        'Incluindo na Integração Caixa
        oIntegracaoCaixa.Empresa = lDataView.Item(lConta).Item("Codigo")
        oIntegracaoCaixa.NomeIntegracao = lNome
        oIntegracaoCaixa.ContaDebito = lCodigoPlano
        oIntegracaoCaixa.ContaCredito = "111010001"
        oIntegracaoCaixa.HistoricoPadrao = 23
        If Not oIntegracaoCaixa.Incluir Then
          MessageBox.Show("Não foi possível incluir o registro no Integração Caixa." & oIntegracaoCaixa.NomeIntegracao, "Erro de Integridade", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End If
      Next
      AtualizacaoEspecial_2016_04_12_01 = True
    Catch ex As Exception
      MessageBox.Show("Erro na criação dos registros para CARTÃO FIDELIDADE.", "Erro não Identificado!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
    End Try
  End Function
  ''' <summary>
  ''' The same three inserts for DESCONTO CARTÃO CORREIOS, under group 46101, with standard entry
  ''' code 32. ProximaConta is called again, so the code comes from the chart as it stands when this
  ''' step runs.
  ''' </summary>
  Private Function AtualizacaoEspecial_2016_05_11_01() As Boolean
    'para incluir as contas da DESCONTO CARTÃO CORREIOS
    Dim lConta As Integer
    Dim lDataView As DataView = New DataView
    Dim lComando As String
    Dim oPlanoConta As New CadastroDLL.cPlanoConta
    Dim oLancamento As New CadastroDLL.cLancamentoPadrao
    Dim oIntegracaoCaixa As New CadastroDLL.cIntegracaoCaixa
    Dim lNome As Object = "DESCONTO CARTÃO CORREIOS"
    Dim lCodigoPlano As String
    Dim lContaReduzida As Short
    AtualizacaoEspecial_2016_05_11_01 = False

    Try
      lCodigoPlano = oPlanoConta.ProximaConta(1, "46101")
      lContaReduzida = oPlanoConta.ProximaContaReduzida(1)
      'trazendo as empresas
      lComando = ""
      lComando = lComando & "SELECT Codigo"
      lComando = lComando & "  FROM Empresas"
      lComando = lComando & " ORDER BY Codigo ASC"
      lDataView = Conectar.MontaDS(lComando, "Empresas").Tables(0).DefaultView

      For lConta = 0 To lDataView.Count - 1
        'Incluindo no plano de contas
        oPlanoConta.Empresa = lDataView.Item(lConta).Item("Codigo")
        oPlanoConta.Codigo = lCodigoPlano
        oPlanoConta.Nome = lNome
        oPlanoConta.CodigoGrupo = "46101"
        oPlanoConta.TipoConta = "A"
        oPlanoConta.ContaReduzida = lContaReduzida
        If Not oPlanoConta.Incluir Then
          MessageBox.Show("Não foi possível incluir o registro no plano de contas." & oPlanoConta.Codigo, "Erro de Integridade", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End If
        'Incluindo no lançamento padrao
        oLancamento.Empresa = lDataView.Item(lConta).Item("Codigo")
        oLancamento.Codigo = 32
        oLancamento.Nome = lNome
        oLancamento.ContaDebito = lCodigoPlano
        oLancamento.ContaCredito = "111010001"
        oLancamento.CodigoPrograma = 218
        oLancamento.InformaNumeroDocumento = False
        oLancamento.InformaComplemento = False
        oLancamento.NomePlanoDebito = False
        oLancamento.NomePlanoCredito = False
        If Not oLancamento.Incluir Then
          MessageBox.Show("Não foi possível incluir o registro no Lançamento Padrão." & oLancamento.Codigo, "Erro de Integridade", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End If
        'Incluindo na Integração Caixa
        oIntegracaoCaixa.Empresa = lDataView.Item(lConta).Item("Codigo")
        oIntegracaoCaixa.NomeIntegracao = lNome
        oIntegracaoCaixa.ContaDebito = lCodigoPlano
        oIntegracaoCaixa.ContaCredito = "111010001"
        oIntegracaoCaixa.HistoricoPadrao = 23
        If Not oIntegracaoCaixa.Incluir Then
          MessageBox.Show("Não foi possível incluir o registro no Integração Caixa." & oIntegracaoCaixa.NomeIntegracao, "Erro de Integridade", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End If
      Next
      AtualizacaoEspecial_2016_05_11_01 = True
    Catch ex As Exception
      MessageBox.Show("Erro na criação dos registros para CARTÃO CORREIOS.", "Erro não Identificado!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
    End Try
  End Function
  ''' <summary>
  ''' Opens the screen named by lNomePrograma as a modal dialog, and the calling Timer1 tick stays
  ''' inside ShowDialog until the screen closes. Each screen is a new instance, built and shown
  ''' once. A name with no branch opens nothing.
  ''' </summary>
  Private Sub ChamaPrograma(ByVal pVindoVB2008 As Boolean)
    If lNomePrograma = "cadastro_aliquota" Then
      Dim oCadastroAliquota As cadastro_aliquota
      oCadastroAliquota = New cadastro_aliquota()
      oCadastroAliquota.ShowDialog()
    ElseIf lNomePrograma = "cadastro_banco" Then
      Dim oCadastroBanco As cadastro_banco
      oCadastroBanco = New cadastro_banco()
      oCadastroBanco.ShowDialog()
    ElseIf lNomePrograma = "cadastro_bomba" Then
      Dim oCadastroBomba As cadastro_bomba
      oCadastroBomba = New cadastro_bomba()
      oCadastroBomba.ShowDialog()
    ElseIf lNomePrograma = "cadastro_cartao" Then
      Dim oCadastroCartao As cadastro_cartao
      oCadastroCartao = New cadastro_cartao()
      oCadastroCartao.ShowDialog()
    ElseIf lNomePrograma = "CadastroCartaoAbastecimento" Then
      Dim oCadastroCartaoAbastecimento As CadastroCartaoAbastecimento
      oCadastroCartaoAbastecimento = New CadastroCartaoAbastecimento()
      oCadastroCartaoAbastecimento.ShowDialog()
    ElseIf lNomePrograma = "cadastro_cliente" Then
      Dim oCadastroCliente As cadastro_cliente
      oCadastroCliente = New cadastro_cliente()
      oCadastroCliente.ShowDialog()
    ElseIf lNomePrograma = "CadastroClienteNFe" Then
      Dim oCadastroClienteNFe As CadastroClienteNFe
      oCadastroClienteNFe = New CadastroClienteNFe()
      oCadastroClienteNFe.ShowDialog()
    ElseIf lNomePrograma = "CadastroClienteTemporario" Then
      Dim oCadastroclienteTemporario As CadastroClienteTemporario
      oCadastroclienteTemporario = New CadastroClienteTemporario()
      oCadastroclienteTemporario.ShowDialog()
    ElseIf lNomePrograma = "cadastro_cliente_conveniado" Then
      Dim oCadastroClienteConveniado As cadastro_cliente_conveniado
      oCadastroClienteConveniado = New cadastro_cliente_conveniado()
      oCadastroClienteConveniado.ShowDialog()
    ElseIf lNomePrograma = "cadastro_combustivel" Then
      Dim oCadastroCombustivel As cadastro_combustivel
      oCadastroCombustivel = New cadastro_combustivel()
      oCadastroCombustivel.ShowDialog()
    ElseIf lNomePrograma = "cadastro_composicao_caixa" Then
      Dim oCadastroComposicaoCaixa As cadastro_composicao_caixa
      oCadastroComposicaoCaixa = New cadastro_composicao_caixa()
      oCadastroComposicaoCaixa.ShowDialog()
    ElseIf lNomePrograma = "cadastro_configuracao" Then
      Dim oCadastroConfiguracao As cadastro_configuracao
      oCadastroConfiguracao = New cadastro_configuracao()
      oCadastroConfiguracao.ShowDialog()
    ElseIf lNomePrograma = "cadastro_conta_bancaria" Then
      Dim oCadastroContaBancaria As cadastro_conta_bancaria
      oCadastroContaBancaria = New cadastro_conta_bancaria()
      oCadastroContaBancaria.ShowDialog()
    ElseIf lNomePrograma = "cadastro_convenio" Then
      Dim oCadastroConvenio As cadastro_convenio
      oCadastroConvenio = New cadastro_convenio()
      oCadastroConvenio.ShowDialog()
    ElseIf lNomePrograma = "cadastro_conversao_medicao" Then
      Dim oCadastroConversaoMedicao As cadastro_conversao_medicao
      oCadastroConversaoMedicao = New cadastro_conversao_medicao()
      oCadastroConversaoMedicao.ShowDialog()
    ElseIf lNomePrograma = "cadastro_dependente" Then
      Dim oCadastroDependente As cadastro_dependente
      oCadastroDependente = New cadastro_dependente()
      oCadastroDependente.ShowDialog()
    ElseIf lNomePrograma = "cadastro_empresa" Then
      Dim oCadastroEmpresa As cadastro_empresa
      oCadastroEmpresa = New cadastro_empresa()
      oCadastroEmpresa.ShowDialog()
    ElseIf lNomePrograma = "cadastro_fornecedor" Then
      Dim oCadastroFornecedo As cadastro_fornecedor
      oCadastroFornecedo = New cadastro_fornecedor()
      oCadastroFornecedo.ShowDialog()
    ElseIf lNomePrograma = "cadastro_funcionario" Then
      Dim oCadastroFuncionario As cadastro_funcionario
      oCadastroFuncionario = New cadastro_funcionario()
      oCadastroFuncionario.ShowDialog()
    ElseIf lNomePrograma = "cadastro_grau_dependencia" Then
      Dim oCadastroGrauDependencia As cadastro_grau_dependencia
      oCadastroGrauDependencia = New cadastro_grau_dependencia()
      oCadastroGrauDependencia.ShowDialog()
    ElseIf lNomePrograma = "cadastro_grupo" Then
      Dim oCadastroGrupo As cadastro_grupo
      oCadastroGrupo = New cadastro_grupo()
      oCadastroGrupo.ShowDialog()
    ElseIf lNomePrograma = "CadastroGrupoCliente" Then
      Dim oCadastroGrupoCliente As CadastroGrupoCliente
      oCadastroGrupoCliente = New CadastroGrupoCliente()
      oCadastroGrupoCliente.ShowDialog()
    ElseIf lNomePrograma = "cadastro_historico" Then
      Dim oCadastroHistorico As cadastro_historico
      oCadastroHistorico = New cadastro_historico()
      oCadastroHistorico.ShowDialog()
    ElseIf lNomePrograma = "CadastroHistoricoPadrao" Then
      Dim oCadastroHistoricoPadrao As CadastroHistoricoPadrao
      oCadastroHistoricoPadrao = New CadastroHistoricoPadrao()
      oCadastroHistoricoPadrao.ShowDialog()
    ElseIf lNomePrograma = "CadastroIntegracaoCaixa" Then
      Dim oCadastroIntegracaoCaixa As CadastroIntegracaoCaixa
      oCadastroIntegracaoCaixa = New CadastroIntegracaoCaixa()
      oCadastroIntegracaoCaixa.ShowDialog()
    ElseIf lNomePrograma = "CadastroLancamentoFinanceiro" Then
      Dim oCadastroLancamentoFinanceiro As CadastroLancamentoFinanceiro
      oCadastroLancamentoFinanceiro = New CadastroLancamentoFinanceiro()
      oCadastroLancamentoFinanceiro.ShowDialog()
    ElseIf lNomePrograma = "CadastroLancamentoPadrao" Then
      Dim oCadastroLancamentoPadrao As CadastroLancamentoPadrao
      oCadastroLancamentoPadrao = New CadastroLancamentoPadrao()
      oCadastroLancamentoPadrao.ShowDialog()
    ElseIf lNomePrograma = "CadastroLocalizacaoProduto" Then
      Dim oCadastroLocalizacaoProduto As CadastroLocalizacaoProduto
      oCadastroLocalizacaoProduto = New CadastroLocalizacaoProduto()
      oCadastroLocalizacaoProduto.ShowDialog()
    ElseIf lNomePrograma = "CadastroTeste" Then
      ' The CadastroTeste name opens the same backup screen that Load shows at start.
      Dim oCadastroTeste As BackupBancoDados
      oCadastroTeste = New BackupBancoDados()
      oCadastroTeste.ShowDialog()
    ElseIf lNomePrograma = "cadastro_local_cobranca" Then
      Dim oCadastroLocalCobranca As cadastro_local_cobranca
      oCadastroLocalCobranca = New cadastro_local_cobranca()
      oCadastroLocalCobranca.ShowDialog()
    ElseIf lNomePrograma = "cadastro_menu" Then
      Dim oCadastroMenu As cadastro_menu
      oCadastroMenu = New cadastro_menu()
      oCadastroMenu.ShowDialog()
    ElseIf lNomePrograma = "cadastro_plano_conta" Then
      Dim oCadastroPlanoConta As cadastro_plano_conta
      oCadastroPlanoConta = New cadastro_plano_conta()
      oCadastroPlanoConta.ShowDialog()
    ElseIf lNomePrograma = "cadastro_produto" Then
      Dim oCadastroProduto As cadastro_produto
      oCadastroProduto = New cadastro_produto()
      oCadastroProduto.ShowDialog()
    ElseIf lNomePrograma = "CadastroProdutoTipo" Then
      Dim oCadastroProdutoTipo As CadastroProdutoTipo
      oCadastroProdutoTipo = New CadastroProdutoTipo()
      oCadastroProdutoTipo.ShowDialog()
    ElseIf lNomePrograma = "CadastroProdutoConsumoImob" Then
      Dim oCadastroProdutoConsumoImob As CadastroProdutoConsumoImob
      oCadastroProdutoConsumoImob = New CadastroProdutoConsumoImob()
      oCadastroProdutoConsumoImob.ShowDialog()
    ElseIf lNomePrograma = "CadastroPortadorFinanceiro" Then
      Dim oCadastroPortadorFinanceiro As CadastroPortadorFinanceiro
      oCadastroPortadorFinanceiro = New CadastroPortadorFinanceiro()
      oCadastroPortadorFinanceiro.ShowDialog()
    ElseIf lNomePrograma = "cadastro_programa" Then
      Dim oCadastroPrograma As cadastro_programa
      oCadastroPrograma = New cadastro_programa()
      oCadastroPrograma.ShowDialog()
    ElseIf lNomePrograma = "cadastro_situacao_cheque_devolvido" Then
      Dim oCadastroSituacaoChequeDevolvido As cadastro_situacao_cheque_devolvido
      oCadastroSituacaoChequeDevolvido = New cadastro_situacao_cheque_devolvido()
      oCadastroSituacaoChequeDevolvido.ShowDialog()
    ElseIf lNomePrograma = "cadastro_sub_grupo" Then
      Dim oCadastroSubGrupo As cadastro_sub_grupo
      oCadastroSubGrupo = New cadastro_sub_grupo()
      oCadastroSubGrupo.ShowDialog()
    ElseIf lNomePrograma = "cadastro_tabela_folha" Then
      Dim oCadastroTabelaFolha As cadastro_tabela_folha
      oCadastroTabelaFolha = New cadastro_tabela_folha()
      oCadastroTabelaFolha.ShowDialog()
    ElseIf lNomePrograma = "cadastro_tabela_premiacao" Then
      Dim oCadastroTabelaPremiacao As cadastro_tabela_premiacao
      oCadastroTabelaPremiacao = New cadastro_tabela_premiacao()
      oCadastroTabelaPremiacao.ShowDialog()
    ElseIf lNomePrograma = "cadastro_tabela_provento_desconto" Then
      Dim oCadastroTabelaProventoDesconto As cadastro_tabela_provento_desconto
      oCadastroTabelaProventoDesconto = New cadastro_tabela_provento_desconto()
      oCadastroTabelaProventoDesconto.ShowDialog()
    ElseIf lNomePrograma = "cadastro_tabela_vencimento" Then
      Dim oCadastroTabelaVencimento As cadastro_tabela_vencimento
      oCadastroTabelaVencimento = New cadastro_tabela_vencimento()
      oCadastroTabelaVencimento.ShowDialog()
    ElseIf lNomePrograma = "cadastro_tanque_combustivel" Then
      Dim oCadastroTanqueCombustivel As cadastro_tanque_combustivel
      oCadastroTanqueCombustivel = New cadastro_tanque_combustivel()
      oCadastroTanqueCombustivel.ShowDialog()
    ElseIf lNomePrograma = "cadastro_tipo_documento" Then
      Dim ocadastroTipoDocumento As cadastro_tipo_documento
      ocadastroTipoDocumento = New cadastro_tipo_documento()
      ocadastroTipoDocumento.ShowDialog()
    ElseIf lNomePrograma = "CadastroTipoMovimentoCaixa" Then
      Dim oCadastroTipoMovimentoCaixa As CadastroTipoMovimentoCaixa
      oCadastroTipoMovimentoCaixa = New CadastroTipoMovimentoCaixa()
      oCadastroTipoMovimentoCaixa.ShowDialog()
    ElseIf lNomePrograma = "CadastroTipoSubEstoque" Then
      Dim oCadastroTipoSubEstoque As CadastroTipoSubEstoque
      oCadastroTipoSubEstoque = New CadastroTipoSubEstoque()
      oCadastroTipoSubEstoque.ShowDialog()
    ElseIf lNomePrograma = "CadastroVeiculoCliente" Then
      Dim oCadastroVeiculoCliente As CadastroVeiculoCliente
      oCadastroVeiculoCliente = New CadastroVeiculoCliente()
      oCadastroVeiculoCliente.ShowDialog()
    ElseIf lNomePrograma = "cadastro_usuario" Then
      Dim oCadastroUsuario As cadastro_usuario
      oCadastroUsuario = New cadastro_usuario()
      oCadastroUsuario.ShowDialog()
    ElseIf lNomePrograma = "ExportaImportaDados" Then
      Dim oExportaImportaDados As ExportaImportaDados
      oExportaImportaDados = New ExportaImportaDados()
      oExportaImportaDados.ShowDialog()
    ElseIf lNomePrograma = "MovimentoAbastecimento" Then
      Dim oMovimentoAbastecimento As MovimentoAbastecimento
      oMovimentoAbastecimento = New MovimentoAbastecimento()
      oMovimentoAbastecimento.ShowDialog()
    ElseIf lNomePrograma = "AtualizaCadastro" Then
      Dim oAtualizaCadastro As AtualizaCadastro
      oAtualizaCadastro = New AtualizaCadastro()
      oAtualizaCadastro.ShowDialog()
    ElseIf lNomePrograma = "ExportaImportaCadastro" Then
      Dim oExportaImportaCadastro As ExportaImportaCadastro
      oExportaImportaCadastro = New ExportaImportaCadastro()
      oExportaImportaCadastro.ShowDialog()
    ElseIf lNomePrograma = "ArquivaBancoDados" Then
      Dim oArquivaBancoDados As ArquivaBancoDados
      oArquivaBancoDados = New ArquivaBancoDados()
      oArquivaBancoDados.ShowDialog()
    ElseIf lNomePrograma = "Avisa MovimentoComunicacaoGIC" Then
      ' Create a new TaskBarNotifier instance.
      Try
        ' The GIC notice is not modal: the pop-up is set up and shown, and the tick returns at
        ' once. Its bitmaps load from fixed files; a missing file makes the Bitmap constructor
        ' throw, and the Catch shows the error text.
        taskbarNotifier3 = New TaskBarNotifier()
        ' Load the background bitmap.

        taskbarNotifier3.SetBackgroundBitmap _
           (New Bitmap("C:\Bradeza.Net\Sgp\skin3.bmp"), _
              Color.FromArgb(255, 0, 255))
        ' Set the close button bitmap.
        taskbarNotifier3.SetCloseBitmap _
           (New Bitmap("C:\Bradeza.Net\Sgp\close.bmp"), _
              Color.FromArgb(255, 0, 255), New System.Drawing.Point(280, 57))
        ' Set the rectangle where the title will be drawn.
        taskbarNotifier3.TitleRectangle = New Rectangle(150, 57, 125, 28)
        ' Set the rectangle where the content will be drawn.
        taskbarNotifier3.TextRectangle = New Rectangle(75, 92, 215, 55)
        ' Set the aspect to be used for the text fonts and 
        ' colors while mouse is hovering.
        With taskbarNotifier3
          .NormalTitleColor = Color.Black
          .HoverTitleColor = Color.Black
          .NormalContentColor = Color.Yellow
          .HoverContentColor = Color.White
          ' Set some standard properties.
          .CloseButtonClickEnabled = True
          .TitleClickEnabled = True
          .TextClickEnabled = True
          .DrawTextFocusRect = False
          .KeepVisibleOnMouseOver = False
          .ReShowOnMouseOver = False
          ' Call the Show method and pass the content and a timeout.
          .Show(gStringChamada, _
             "Clique para acessar o GIC", _
             Integer.Parse("500"), Integer.Parse("15000"), _
             Integer.Parse("500"))
        End With
      Catch ex As Exception
        MessageBox.Show("Erro:" & vbLf & ex.ToString, "Erro", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
      End Try
    ElseIf lNomePrograma = "ConverteBancoDados" Then
      Dim oConverteBancoDados As ConverteBancoDados
      oConverteBancoDados = New ConverteBancoDados()
      oConverteBancoDados.ShowDialog()
    ElseIf lNomePrograma = "EnviaDadosEmail" Then
      Dim oEnviaDadosEmail As EnviaDadosEmail
      oEnviaDadosEmail = New EnviaDadosEmail()
      oEnviaDadosEmail.ShowDialog()
    ElseIf lNomePrograma = "ImportaDadosPista" Then
      Dim oImportaDadosPista As ImportaDadosPista
      oImportaDadosPista = New ImportaDadosPista()
      oImportaDadosPista.ShowDialog()
    ElseIf lNomePrograma = "MovimentoAberturaCaixa" Then
      Dim oMovimentoAberturaCaixa As MovimentoAberturaCaixa
      oMovimentoAberturaCaixa = New MovimentoAberturaCaixa()
      ' This is the only screen here that gets gString set from gStringChamada before showing. For
      ' a request from the other program, gString already holds that value; for sgp_cadastro.ini,
      ' it would otherwise keep an earlier value.
      gString = gStringChamada
      oMovimentoAberturaCaixa.ShowDialog()
    ElseIf lNomePrograma = "MovimentoAcertoVendaECF" Then
      Dim oMovimentoAcertoVendaECF As MovimentoAcertoVendaECF
      oMovimentoAcertoVendaECF = New MovimentoAcertoVendaECF()
      oMovimentoAcertoVendaECF.ShowDialog()
    ElseIf lNomePrograma = "MovAlteraPrecoAutomacao" Then
      Dim oMovAlteraPrecoAutomacao As MovAlteraPrecoAutomacao
      oMovAlteraPrecoAutomacao = New MovAlteraPrecoAutomacao()
      oMovAlteraPrecoAutomacao.ShowDialog()
    ElseIf lNomePrograma = "MovimentoBomba" Then
      Dim oMovimentoBomba As MovimentoBomba
      oMovimentoBomba = New MovimentoBomba()
      oMovimentoBomba.ShowDialog()
    ElseIf lNomePrograma = "MovimentoBombaMec" Then
      Dim oMovimentoBombaMec As MovimentoBombaMec
      oMovimentoBombaMec = New MovimentoBombaMec()
      oMovimentoBombaMec.ShowDialog()
    ElseIf lNomePrograma = "MovimentoBombaPorComb" Then
      Dim oMovimentoBombaPorComb As MovimentoBombaPorComb
      oMovimentoBombaPorComb = New MovimentoBombaPorComb()
      oMovimentoBombaPorComb.ShowDialog()
    ElseIf lNomePrograma = "MovimentoBaixaCartao" Then
      Dim oMovimentoBaixaCartao As MovimentoBaixaCartao
      oMovimentoBaixaCartao = New MovimentoBaixaCartao()
      oMovimentoBaixaCartao.ShowDialog()
    ElseIf lNomePrograma = "MovimentoBaixaFaltaCaixa" Then
      Dim oMovimentoBaixaFaltaCaixa As MovimentoBaixaFaltaCaixa
      oMovimentoBaixaFaltaCaixa = New MovimentoBaixaFaltaCaixa()
      oMovimentoBaixaFaltaCaixa.ShowDialog()
    ElseIf lNomePrograma = "MovimentoBancario" Then
      Dim oMovimentoBancario As MovimentoBancario
      oMovimentoBancario = New MovimentoBancario()
      oMovimentoBancario.ShowDialog()
    ElseIf lNomePrograma = "MovimentoCaixaPista" Then
      Dim oMovimentoCaixaPista As MovimentoCaixaPista
      oMovimentoCaixaPista = New MovimentoCaixaPista()
      oMovimentoCaixaPista.ShowDialog()
    ElseIf lNomePrograma = "MovimentoCaixaPistaDiverso" Then
      Dim oMovimentoCaixaPistaDiverso As MovimentoCaixaPistaDiverso
      oMovimentoCaixaPistaDiverso = New MovimentoCaixaPistaDiverso()
      oMovimentoCaixaPistaDiverso.ShowDialog()
    ElseIf lNomePrograma = "MovimentoComunicacaoGIC" Then
      Dim oMovimentoComunicacaoGIC As MovimentoComunicacaoGIC
      oMovimentoComunicacaoGIC = New MovimentoComunicacaoGIC()
      oMovimentoComunicacaoGIC.ShowDialog()
    ElseIf lNomePrograma = "MovimentoCreditoAntecipadoRecebido" Then
      Dim oMovimentoCreditoAntecipadoRecebido As MovimentoCreditoAntecipadoRecebido
      oMovimentoCreditoAntecipadoRecebido = New MovimentoCreditoAntecipadoRecebido()
      oMovimentoCreditoAntecipadoRecebido.ShowDialog()
    ElseIf lNomePrograma = "MovimentoCupomFiscalNovo" Then
      Dim oMovimentoCupomFiscal As MovimentoCupomFiscalNovo
      oMovimentoCupomFiscal = New MovimentoCupomFiscalNovo()
      oMovimentoCupomFiscal.ShowDialog()
    ElseIf lNomePrograma = "MovimentoCustodiaCheque" Then
      Dim oMovimentoCustodiaCheque As MovimentoCustodiaCheque
      oMovimentoCustodiaCheque = New MovimentoCustodiaCheque()
      oMovimentoCustodiaCheque.ShowDialog()
    ElseIf lNomePrograma = "MovimentoDespesa" Then
      Dim oMovimentoDespesa As MovimentoDespesa
      oMovimentoDespesa = New MovimentoDespesa()
      oMovimentoDespesa.ShowDialog()
    ElseIf lNomePrograma = "MovimentoEnviaMensagemEmail" Then
      Dim oMovimentoEnviaMensagemEmail As MovimentoEnviaMensagemEmail
      oMovimentoEnviaMensagemEmail = New MovimentoEnviaMensagemEmail()
      oMovimentoEnviaMensagemEmail.ShowDialog()
    ElseIf lNomePrograma = "MovimentoFinanceiro" Then
      Dim oMovimentoFinanceiro As MovimentoFinanceiro
      oMovimentoFinanceiro = New MovimentoFinanceiro()
      oMovimentoFinanceiro.ShowDialog()
    ElseIf lNomePrograma = "movimento_vale_abastecimento_emitido" Then
      Dim oMovimentoValeEmitido As movimento_vale_abastecimento_emitido
      oMovimentoValeEmitido = New movimento_vale_abastecimento_emitido()
      oMovimentoValeEmitido.ShowDialog()
    ElseIf lNomePrograma = "movimento_vale_abastecimento_recebido" Then
      Dim oMovimentoValeRecebido As movimento_vale_abastecimento_recebido
      oMovimentoValeRecebido = New movimento_vale_abastecimento_recebido()
      oMovimentoValeRecebido.ShowDialog()
    ElseIf lNomePrograma = "mov_nota_abastecimento" Then
      Dim omovNotaAbastecimento As mov_nota_abastecimento
      omovNotaAbastecimento = New mov_nota_abastecimento()
      omovNotaAbastecimento.ShowDialog()
    ElseIf lNomePrograma = "movimento_cheque_devolvido" Then
      Dim omovimentochequedevolvido As movimento_cheque_devolvido
      omovimentochequedevolvido = New movimento_cheque_devolvido()
      omovimentochequedevolvido.ShowDialog()
    ElseIf lNomePrograma = "MovimentoDiario" Then
      Dim oMovimentoDiario As MovimentoDiario
      oMovimentoDiario = New MovimentoDiario()
      oMovimentoDiario.ShowDialog()
    ElseIf lNomePrograma = "MovimentoCartaFrete" Then
      Dim oMovimentoCartaFrete As MovimentoCartaFrete
      oMovimentoCartaFrete = New MovimentoCartaFrete()
      oMovimentoCartaFrete.ShowDialog()
    ElseIf lNomePrograma = "movimento_entrada_produto" Then
      ' The request name movimento_entrada_produto opens the MovimentoEntradaProduto form.
      Dim oMovimentoEntradaProduto As MovimentoEntradaProduto
      oMovimentoEntradaProduto = New MovimentoEntradaProduto()
      oMovimentoEntradaProduto.ShowDialog()
    ElseIf lNomePrograma = "MovimentoLivroLMC" Then
      Dim oMovimentoLivroLMC As MovimentoLivroLMC
      oMovimentoLivroLMC = New MovimentoLivroLMC()
      oMovimentoLivroLMC.ShowDialog()
    ElseIf lNomePrograma = "MovimentoLocalizacaoProduto" Then
      Dim oMovimentoLocalizacaoProduto As MovimentoLocalizacaoProduto
      oMovimentoLocalizacaoProduto = New MovimentoLocalizacaoProduto()
      oMovimentoLocalizacaoProduto.ShowDialog()
    ElseIf lNomePrograma = "MovimentoObservacao" Then
      Dim oMovimentoObservacao As MovimentoObservacao
      oMovimentoObservacao = New MovimentoObservacao()
      oMovimentoObservacao.ShowDialog()
    ElseIf lNomePrograma = "RecebeDadosEmail" Then
      Dim oRecebeDadosEmail As RecebeDadosEmail
      oRecebeDadosEmail = New RecebeDadosEmail()
      oRecebeDadosEmail.ShowDialog()
    ElseIf lNomePrograma = "CupomComplementarConveniencia" Then
      Dim oCupomComplementarConveniencia As CupomComplementarConveniencia
      oCupomComplementarConveniencia = New CupomComplementarConveniencia()
      oCupomComplementarConveniencia.ShowDialog()
    ElseIf lNomePrograma = "CupomComplementarEstoque" Then
      Dim oCupomComplementarEstoque As CupomComplementarEstoque
      oCupomComplementarEstoque = New CupomComplementarEstoque()
      oCupomComplementarEstoque.ShowDialog()
    ElseIf lNomePrograma = "EmissaoAbastecimentoAutomacao" Then
      Dim oEmissaoAbastecimentoAutomacao As EmissaoAbastecimentoAutomacao
      oEmissaoAbastecimentoAutomacao = New EmissaoAbastecimentoAutomacao()
      oEmissaoAbastecimentoAutomacao.ShowDialog()
    ElseIf lNomePrograma = "EmissaoAbastecimentoAutomacaoConf" Then
      Dim oEmissaoAbastecimentoAutomacaoConf As EmissaoAbastecimentoAutomacaoConf
      oEmissaoAbastecimentoAutomacaoConf = New EmissaoAbastecimentoAutomacaoConf()
      oEmissaoAbastecimentoAutomacaoConf.ShowDialog()
    ElseIf lNomePrograma = "EmissaoAbastecimentoAutomacaoFuncionario" Then
      Dim oEmissaoAbastecimentoAutomacaoFuncionario As EmissaoAbastecimentoAutomacaoFuncionario
      oEmissaoAbastecimentoAutomacaoFuncionario = New EmissaoAbastecimentoAutomacaoFuncionario()
      oEmissaoAbastecimentoAutomacaoFuncionario.ShowDialog()
    ElseIf lNomePrograma = "EmissaoCartaAniversariante" Then
      Dim oEmissaoCartaAniversariante As EmissaoCartaAniversariante
      oEmissaoCartaAniversariante = New EmissaoCartaAniversariante()
      oEmissaoCartaAniversariante.ShowDialog()
    ElseIf lNomePrograma = "EmissaoCartaoCredito" Then
      Dim oEmissaoCartaoCredito As EmissaoCartaoCredito
      oEmissaoCartaoCredito = New EmissaoCartaoCredito()
      oEmissaoCartaoCredito.ShowDialog()
    ElseIf lNomePrograma = "EmissaoCartaoCreditoBaixado" Then
      Dim oEmissaoCartaoCreditoBaixado As EmissaoCartaoCreditoBaixado
      oEmissaoCartaoCreditoBaixado = New EmissaoCartaoCreditoBaixado()
      oEmissaoCartaoCreditoBaixado.ShowDialog()
    ElseIf lNomePrograma = "EmissaoCartaoCreditoRecebido" Then
      Dim oEmissaoCartaoCreditoRecebido As EmissaoCartaoCreditoRecebido
      oEmissaoCartaoCreditoRecebido = New EmissaoCartaoCreditoRecebido()
      oEmissaoCartaoCreditoRecebido.ShowDialog()
    ElseIf lNomePrograma = "EmissaoComissaoVenda" Then
      Dim oEmissaoComissaoVenda As EmissaoComissaoVenda
      oEmissaoComissaoVenda = New EmissaoComissaoVenda()
      oEmissaoComissaoVenda.ShowDialog()
    ElseIf lNomePrograma = "EmissaoConciliaEstoqueComb" Then
      Dim oEmissaoConciliaEstoqueComb As EmissaoConciliaEstoqueComb
      oEmissaoConciliaEstoqueComb = New EmissaoConciliaEstoqueComb()
      oEmissaoConciliaEstoqueComb.ShowDialog()
    ElseIf lNomePrograma = "EmissaoConciliaEstoqueCombEmp" Then
      Dim oEmissaoConciliaEstoqueCombEmp As EmissaoConciliaEstoqueCombEmp
      oEmissaoConciliaEstoqueCombEmp = New EmissaoConciliaEstoqueCombEmp()
      oEmissaoConciliaEstoqueCombEmp.ShowDialog()
    ElseIf lNomePrograma = "EmissaoCustodiaCheque" Then
      Dim oEmissaoCustodiaCheque As EmissaoCustodiaCheque
      oEmissaoCustodiaCheque = New EmissaoCustodiaCheque()
      oEmissaoCustodiaCheque.ShowDialog()
    ElseIf lNomePrograma = "EmissaoDescontoPersonalizado" Then
      Dim oEmissaoDesctoPersonalizado As EmissaoDescontoPersonalizado
      oEmissaoDesctoPersonalizado = New EmissaoDescontoPersonalizado()
      oEmissaoDesctoPersonalizado.ShowDialog()
    ElseIf lNomePrograma = "EmissaoDespesaFornecedor" Then
      Dim oEmissaoDespesaFornecedor As EmissaoDespesaFornecedor
      oEmissaoDespesaFornecedor = New EmissaoDespesaFornecedor()
      oEmissaoDespesaFornecedor.ShowDialog()
    ElseIf lNomePrograma = "EmissaoDiferencaInventario" Then
      Dim oEmissaoDiferencaInventario As EmissaoDiferencaInventario
      oEmissaoDiferencaInventario = New EmissaoDiferencaInventario()
      oEmissaoDiferencaInventario.ShowDialog()
    ElseIf lNomePrograma = "EmissaoEspelhoNfProduto" Then
      Dim oEmissaoEspelhoNfProduto As EmissaoEspelhoNfProduto
      oEmissaoEspelhoNfProduto = New EmissaoEspelhoNfProduto()
      oEmissaoEspelhoNfProduto.ShowDialog()
    ElseIf lNomePrograma = "EmissaoFaltaCaixaGeral" Then
      Dim oEmissaoFaltaCaixaGeral As EmissaoFaltaCaixaGeral
      oEmissaoFaltaCaixaGeral = New EmissaoFaltaCaixaGeral()
      oEmissaoFaltaCaixaGeral.ShowDialog()
    ElseIf lNomePrograma = "EmissaoFaturamentoBrutoMensal" Then
      Dim oEmissaoFaturamentoBrutoMensal As EmissaoFaturamentoBrutoMensal
      oEmissaoFaturamentoBrutoMensal = New EmissaoFaturamentoBrutoMensal()
      oEmissaoFaturamentoBrutoMensal.ShowDialog()
    ElseIf lNomePrograma = "EmissaoFuncionario" Then
      Dim oEmissaoFuncionario As EmissaoFuncionario
      oEmissaoFuncionario = New EmissaoFuncionario()
      oEmissaoFuncionario.ShowDialog()
    ElseIf lNomePrograma = "EmissaoGrupo" Then
      Dim oEmissaoGrupo As EmissaoGrupo
      oEmissaoGrupo = New EmissaoGrupo()
      oEmissaoGrupo.ShowDialog()
    ElseIf lNomePrograma = "EmissaoInventarioContabil" Then
      Dim oEmissaoInventarioContabil As EmissaoInventarioContabil
      oEmissaoInventarioContabil = New EmissaoInventarioContabil()
      oEmissaoInventarioContabil.ShowDialog()
    ElseIf lNomePrograma = "EmissaoLivroPreco" Then
      Dim oEmissaoLivroPreco As EmissaoLivroPreco
      oEmissaoLivroPreco = New EmissaoLivroPreco()
      oEmissaoLivroPreco.ShowDialog()
    ElseIf lNomePrograma = "EmissaoLucroBrutoVenda" Then
      Dim oEmissaoLucroBrutoVenda As EmissaoLucroBrutoVenda
      oEmissaoLucroBrutoVenda = New EmissaoLucroBrutoVenda()
      oEmissaoLucroBrutoVenda.ShowDialog()
    ElseIf lNomePrograma = "EmissaoNotaAbastecimentoBaixada" Then
      Dim oEmissaoNotaAbastecimentoBaixada As EmissaoNotaAbastecimentoBaixada
      oEmissaoNotaAbastecimentoBaixada = New EmissaoNotaAbastecimentoBaixada()
      oEmissaoNotaAbastecimentoBaixada.ShowDialog()
    ElseIf lNomePrograma = "EmissaoPlanilhaCaixa" Then
      Dim oEmissaoPlanilhaCaixa As EmissaoPlanilhaCaixa
      oEmissaoPlanilhaCaixa = New EmissaoPlanilhaCaixa()
      oEmissaoPlanilhaCaixa.ShowDialog()
    ElseIf lNomePrograma = "EmissaoValeAbastecimento" Then
      Dim oEmissaoValeAbastecimento As EmissaoValeAbastecimento
      oEmissaoValeAbastecimento = New EmissaoValeAbastecimento()
      oEmissaoValeAbastecimento.ShowDialog()
    ElseIf lNomePrograma = "EmissaoValeAbastRecebido" Then
      Dim oEmissaoValeAbastRecebido As EmissaoValeAbastRecebido
      oEmissaoValeAbastRecebido = New EmissaoValeAbastRecebido()
      oEmissaoValeAbastRecebido.ShowDialog()
    ElseIf lNomePrograma = "MovimentoOrdemCompra" Then
      Dim oMovimentoOrdemCompra As MovimentoOrdemCompra
      oMovimentoOrdemCompra = New MovimentoOrdemCompra()
      oMovimentoOrdemCompra.ShowDialog()
    ElseIf lNomePrograma = "TefEmissaoExtratoCliente" Then
      Dim oTefEmissaoExtratoCliente As TefEmissaoExtratoCliente
      oTefEmissaoExtratoCliente = New TefEmissaoExtratoCliente()
      oTefEmissaoExtratoCliente.ShowDialog()
    End If
  End Sub
  ''' <summary>
  ''' Each tick turns the title spinner, then handles at most one request: sgp_cadastro.ini first,
  ''' the other program's file second. A finish request stops the timer and ends the process. A tick
  ''' with no request may send queued mail.
  ''' </summary>
  Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
    Dim lSinal As String

    ' Spinner: ticks 1 to 4 show -, \, | and /; the fourth resets lNumero to 0 and counts one turn
    ' in lNumero2.
    lNumero = lNumero + 1

    If lNumero = 1 Then
      lSinal = "-"
    ElseIf lNumero = 2 Then
      lSinal = "\"
    ElseIf lNumero = 3 Then
      lSinal = "|"
    ElseIf lNumero = 4 Then
      lNumero2 = lNumero2 + 1
      lSinal = "/"
      lNumero = 0
    End If
    Me.Text = "SGP Cad.Versão " & gVersaoSGP & " " & lSinal
    ' gFormAberto is set True on every tick; request handling sets it True as well.
    If gFormAberto = False Then
      gFormAberto = True
    End If
    ' A finish request has already been recognised inside ExisteSgpCadastroIni, which set
    ' lFinalizaSGP and deleted the file.
    If ExisteSgpCadastroIni() Then
      Me.Text = "SGP Cad.Versão " & gVersaoSGP & " " & lSinal & "  Aguarde..."
      If lFinalizaSGP = False Then
        Call PreparaParaChamarPrograma(False)
      Else
        ' Disabled first, so no further tick runs while Finaliza closes the connections.
        Timer1.Enabled = False
        Call Finaliza()
      End If
    ElseIf ExisteSgpCadastroIni2008() Then
      Me.Text = "SGP Cad.Versão " & gVersaoSGP & " " & lSinal & "  Aguarde..."
      If lFinalizaSGP = False Then
        Call PreparaParaChamarPrograma(True)
      Else
        Timer1.Enabled = False
        Call Finaliza()
      End If
    Else
      ' Only an idle tick at exactly five turns sends mail. The counter then restarts, so the next
      ' chance comes twenty ticks later.
      If lNumero2 = 5 Then
        lNumero2 = 0
        Call LoopVerificaEnviaEmail()
      End If
    End If
  End Sub
  ''' <summary>
  ''' Checks incoming mail once lIntervaloTempo units have passed since the last check. The interval
  ''' is set to 50 seconds on every tick, so after the first tick the checks come at 50-second steps
  ''' and may run up to 50 s after the interval ends. For example, with MINUTO and 15, the first
  ''' tick checks at once (600 minutes since Load's start time), and later checks come about 15 to
  ''' 16 minutes apart.
  ''' </summary>
  Private Sub TimerEmail_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerEmail.Tick
    TimerEmail.Interval = 50000 '50 segundos

    lHoraFinal = Now

    ' Only HORA and MINUTO are handled; any other unit lets the tick pass without a check.
    Select Case lTempoEm
      Case "HORA"
        If DateDiff(DateInterval.Hour, lHoraInicial, lHoraFinal) >= lIntervaloTempo Then
          ' Stopped while VerificaEmailNovo runs, so no tick starts a second check in the
          ' meantime, and started again afterwards.
          TimerEmail.Enabled = False
          Call RecebeEmail.VerificaEmailNovo(False, True)
          ' The next interval counts from the end of this check, not from the moment the check was
          ' due.
          lHoraInicial = Now
          TimerEmail.Enabled = True
        End If
      Case "MINUTO"
        If DateDiff(DateInterval.Minute, lHoraInicial, lHoraFinal) >= lIntervaloTempo Then
          TimerEmail.Enabled = False
          Call RecebeEmail.VerificaEmailNovo(False, True)
          lHoraInicial = Now
          TimerEmail.Enabled = True
        End If
    End Select
  End Sub
End Class
