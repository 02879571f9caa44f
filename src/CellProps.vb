''' <summary>
''' A dialog that shows one grid cell's coordinates, soil reading, scaled reading and target depth,
''' and lets the user edit the soil reading. The caller sets the public fields before showing the
''' form. On load, SetLanguage picks the captions and messages, and then the fields are drawn, with
''' -9999 shown as a blank. OK checks that the typed value is an integer from -1024 to 1024, writes
''' it back to SoilData, sets DialogResult to OK and hides the form, so the caller can read SoilData
''' afterwards. Cancel leaves SoilData unchanged.
''' </summary>
Public Class CellProps

    ''' <summary>
    ''' Grid position of the cell, set by the caller and shown as "sweep,point", so Sweep 3 and
    ''' Point 5 display as "3,5".
    ''' </summary>
    Public Sweep As Integer
    Public Point As Integer
    ''' <summary>
    ''' -9999 means the cell has no reading and shows as an empty text box; only a validated OK
    ''' overwrites this field.
    ''' </summary>
    Public SoilData As Integer
    ''' <summary>
    ''' Display-only; -9999 leaves the label blank.
    ''' </summary>
    Public SoilDataScaled As Integer

    Private mAppTitle As String

    Public HardwareMode As Integer
    Public CollectionMode As Integer
    Public SweepDir As Integer
    ''' <summary>
    ''' -9999 leaves the target-depth label blank; any other value is shown with two decimals.
    ''' </summary>
    Public TargetDepth As Double
    Public MinDepth As Double
    Public MaxDepth As Double

    ''' <summary>
    ''' These four message strings stay unset until SetLanguage runs, so Load must call it before
    ''' btnOK_Click can build its warning.
    ''' </summary>
    Private msgEnterSoilDataValue As String
    Private msgInvalidSoilDataValue As String
    Private msgDepthRangeTo As String
    Private msgDepthRangeMeters As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub CellProps_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call SetLanguage(gLanguage)

        ' The assembly name becomes the caption of every warning box this form shows.
        mAppTitle = Reflection.Assembly.GetExecutingAssembly.GetName().Name()

        lblCoordinate.Text = Sweep.ToString + "," + Point.ToString

        If SoilData = -9999 Then
            txtSoilData.Text = ""
        Else
            txtSoilData.Text = SoilData.ToString
        End If

        If SoilDataScaled = -9999 Then
            lblSoilDataScaled.Text = ""
        Else
            lblSoilDataScaled.Text = SoilDataScaled.ToString
        End If

        ' When HardwareMode equals HW_MODE1_MAGNET, the depth-range label is hidden, although its
        ' text is still built below.
        If HardwareMode = HW_MODE1_MAGNET Then lblMeters.Visible = False
        If TargetDepth = -9999 Then
            lblTargetDepth.Text = ""
        Else
            lblTargetDepth.Text = Format(TargetDepth, "0.00")
        End If

        ' With English text, MinDepth 0.5 and MaxDepth 2 give "0.50 to 2.00 meters"; the separator
        ' and unit come from SetLanguage.
        lblMeters.Text = Format(MinDepth, "0.00") & msgDepthRangeTo & Format(MaxDepth, "0.00") & msgDepthRangeMeters


    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim msg As String
        Dim intSoilData As Integer

        msg = msgInvalidSoilDataValue & vbCrLf
        msg &= msgEnterSoilDataValue


        Try
            ' The implicit conversion throws on text such as "abc" or an empty box, and the Catch
            ' shows the warning and keeps the dialog open.
            intSoilData = txtSoilData.Text
        Catch ex As System.Exception
            MsgBox(msg, MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, mAppTitle)
            Exit Sub
        End Try


        ' A value such as 2000 converts but falls outside -1024..1024, so the same warning is
        ' shown and focus returns to the box for correction.
        If intSoilData < -1024 Or intSoilData > 1024 Then
            MsgBox(msg, MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, mAppTitle)
            txtSoilData.Focus()
            Exit Sub
        End If

        SoilData = intSoilData

        Me.DialogResult = DialogResult.OK
        ' The form is hidden rather than closed, so the caller can still read SoilData after the
        ' dialog returns.
        Me.Visible = False
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Visible = False
    End Sub

    Private Sub txtSoilData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSoilData.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter in the soil box runs the same validation as clicking OK.
            Call btnOK_Click(sender, e)
        End If
    End Sub

    Private Sub CellProps_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Focus goes to the soil box whenever the dialog is activated, so the user can type
        ' straight away.
        txtSoilData.Focus()
    End Sub

    Private Sub SetLanguage(ByVal Language As Integer)
        ' Only Greek and Turkish have their own text here; any other language value falls through
        ' to the English constants.
        Select Case Language
            Case LANGUAGE_TYPES.GREEK
                Me.Text = "Ιδιότητες κυψέλης"
                lblCoord.Text = "Συντεταγμένες πλέγματος:"
                lblRowCol.Text = "(Σάρωση/Σημείο)"
                lblSoil.Text = "Δεδομένα Εδάφους:"
                lblScaled.Text = "Δεδομένα εδάφους υπό κλίμακα:"
                lblTrgtDpth.Text = "Βάθος Στόχου:"
                btnOK.Text = "Εντάξει"
                btnCancel.Text = "Ακύρωση"

                msgEnterSoilDataValue = "Παρακαλώ εισαγάγετε τιμή δεδομένων εδάφους στην ακτίνα (-1024 έως 1024)."
                msgInvalidSoilDataValue = "Άκυρη τιμή δεδομένων εδάφους."
                msgDepthRangeTo = " έως "
                msgDepthRangeMeters = " μέτρα"
            Case LANGUAGE_TYPES.TURKISH
                Me.Text = "Hucre ozellikleri"
                lblCoord.Text = "Grid Koordinati:"
                lblRowCol.Text = "(Satir/Sutun)"
                lblSoil.Text = "Toprak verisi:"
                lblScaled.Text = "Olculen toprak verisi:"
                lblTrgtDpth.Text = "Hedef derinligi:"
                btnOK.Text = "Tamam"
                btnCancel.Text = "Iptal"

                msgEnterSoilDataValue = "Lutfen toprak veri degeri giriniz. (-1024 ve 1024 arasinda)."
                msgInvalidSoilDataValue = "Gecersiz toprak veri degeri."
                msgDepthRangeTo = " - "
                msgDepthRangeMeters = " metre"
            Case Else
                Me.Text = engCellProperties
                lblCoord.Text = engGridCoord
                lblRowCol.Text = engSweepPoint
                lblSoil.Text = engSoilData
                lblScaled.Text = engSoilDataScaled
                lblTrgtDpth.Text = engTargetDepth
                btnOK.Text = engOK
                btnCancel.Text = engCancel

                msgEnterSoilDataValue = engEnterSoilDataValue
                msgInvalidSoilDataValue = engInvalidSoilDataValue
                msgDepthRangeTo = engDepthRangeTo
                msgDepthRangeMeters = engDepthRangeMeters
        End Select
    End Sub

End Class
