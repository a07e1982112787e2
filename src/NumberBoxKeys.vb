Imports System.Reflection

''' <summary>
''' Lets a number typed into a number box (NumericUpDown) be taken. Mono's UpDownBase sets ChangingText
''' before UpdateEditText writes the box's text, and only the text box's TextChanged clears it again; when the
''' text stays the same (after EndInit, after Enter or leaving the box, or a Value the box already shows) it
''' stays set, and the user's next change is taken for the program's own: UserEdit stays False, so Value,
''' ValueChanged and OK keep the old number. Windows clears the flag once the text is written; here each key
''' for a number box clears it first. It also selects the number a double-click on a number box falls on, and gives the
''' focus back when a form of the program closes (see below). AnaSayfa adds it as a message filter when it loads.
''' </summary>
Friend Class SayıKutusuTuşları
    Implements IMessageFilter

    Private Shared ReadOnly ChangingText As PropertyInfo = GetType(UpDownBase).GetProperty("ChangingText", BindingFlags.NonPublic Or BindingFlags.Instance)
    ' How many forms of the program were open at the last message, and whether one has closed since.
    Private formSayısı As Integer
    Private formKapandı As Boolean

    ' A dialog whose steps all run inside the loop's wait for the next message (a BeginInvoke does) opens and closes
    ' between two messages, and the count never shows it: Mono's Application tells of each form it adds (FormAdded, not
    ' in Windows' Application), and that form's FormClosed then says that one has closed.
    Public Sub New()
        Dim eklendi = GetType(Application).GetEvent("FormAdded", BindingFlags.NonPublic Or BindingFlags.Static)
        If eklendi IsNot Nothing Then eklendi.GetAddMethod(True).Invoke(Nothing, {New EventHandler(AddressOf FormEklendi)})
    End Sub

    Private Sub FormEklendi(sender As Object, e As EventArgs)
        RemoveHandler CType(sender, Form).FormClosed, AddressOf FormKapanınca
        AddHandler CType(sender, Form).FormClosed, AddressOf FormKapanınca
    End Sub

    Private Sub FormKapanınca(sender As Object, e As FormClosedEventArgs)
        formKapandı = True
    End Sub

    Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        ' WM_KEYDOWN, which comes before the key's character; the box or the text box inside it has the focus.
        If m.Msg = &H100 Then
            Dim kutu As Control = Control.FromHandle(m.HWnd)
            If kutu IsNot Nothing AndAlso TypeOf kutu.Parent Is UpDownBase Then kutu = kutu.Parent
            If TypeOf kutu Is UpDownBase Then ChangingText.SetValue(kutu, False)
        End If
        ' WM_LBUTTONDBLCLK on a number box's text: on the pixel where the text ends, Mono puts the caret one place past it and
        ' its SelectWord then reads there, and the program ends. The number, the box's one word, is selected here, as Windows does.
        If m.Msg = &H203 Then
            Dim metin = TryCast(Control.FromHandle(m.HWnd), TextBox)
            If metin IsNot Nothing AndAlso TypeOf metin.Parent Is UpDownBase Then metin.SelectAll() : Return True
        End If
        ' A form of the program has closed (a dialog, a message box): Windows activates the form left in front, and that gives
        ' the focus back to its ActiveControl; Mono, with no window manager, gives it to no control. The first message to a form
        ' that takes input (the form left in front is repainted at once) does it here, if no control of the program holds the focus.
        Dim sayı = Application.OpenForms.Count
        If sayı < formSayısı Then formKapandı = True
        formSayısı = sayı
        If formKapandı Then
            Dim kontrol As Control = Control.FromHandle(m.HWnd)
            Dim form As Form = Nothing
            If kontrol IsNot Nothing Then form = TryCast(kontrol.TopLevelControl, Form)
            If form IsNot Nothing AndAlso form.Enabled AndAlso form.Visible Then
                formKapandı = False
                If Not Application.OpenForms.Cast(Of Form).Any(Function(f) f.ContainsFocus) Then
                    Dim etkin As Control = form.ActiveControl
                    Do While TypeOf etkin Is ContainerControl AndAlso CType(etkin, ContainerControl).ActiveControl IsNot Nothing
                        etkin = CType(etkin, ContainerControl).ActiveControl
                    Loop
                    If etkin IsNot Nothing Then etkin.Focus()
                End If
            End If
        End If
        Return False
    End Function
End Class
