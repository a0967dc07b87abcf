''' <summary>
''' Le clavier étendu : une touche par caractère absent du clavier (lettres accentuées, ligatures,
''' signes de paléographie). Chaque touche frappée est rendue par CharacterTyped ; frmMain l'insère
''' dans la transcription.
''' </summary>
Public Class frmExtendedKeyboard

    Public Event CharacterTyped(character As String)

    Private Const keyCharacters As String = "àâäçéèêëîïôöùûüÿæœÀÂÄÇÉÈÊËÎÏÔÖÙÛÜŸÆŒſß¶§†‡℞°«»—…·¹²³ªº½¼¾×÷±"

    Public Sub New()
        InitializeComponent()
        For Each character As Char In keyCharacters
            Dim key As New Button With {.Text = character, .Size = New Size(34, 34), .TabStop = False,
                                        .Font = New Font("Microsoft Sans Serif", 12.0!), .UseVisualStyleBackColor = True}
            AddHandler key.Click, AddressOf Key_Click
            pnlKeys.Controls.Add(key)
        Next
    End Sub

    ''' <summary>The keyboard does not take the focus away from the text it types into.</summary>
    Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
        Get
            Return True
        End Get
    End Property

    Private Sub Key_Click(sender As Object, e As EventArgs)
        RaiseEvent CharacterTyped(CType(sender, Button).Text)
    End Sub

End Class
