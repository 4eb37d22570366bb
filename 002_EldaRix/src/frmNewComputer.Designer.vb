Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewComputer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim buttonstyle1 As PureComponents.EntrySet.Controls.ButtonStyle = New PureComponents.EntrySet.Controls.ButtonStyle
        Dim buttonstyle2 As PureComponents.EntrySet.Controls.ButtonStyle = New PureComponents.EntrySet.Controls.ButtonStyle
        Dim buttonstyle3 As PureComponents.EntrySet.Controls.ButtonStyle = New PureComponents.EntrySet.Controls.ButtonStyle
        Dim buttonstyle5 As PureComponents.EntrySet.Controls.ButtonStyle = New PureComponents.EntrySet.Controls.ButtonStyle
        Dim checkboxlabelstyle7 As PureComponents.EntrySet.Controls.CheckBoxLabelStyle = New PureComponents.EntrySet.Controls.CheckBoxLabelStyle
        Dim checkboxlabelstyle6 As PureComponents.EntrySet.Controls.CheckBoxLabelStyle = New PureComponents.EntrySet.Controls.CheckBoxLabelStyle
        Dim checkboxlabelstyle5 As PureComponents.EntrySet.Controls.CheckBoxLabelStyle = New PureComponents.EntrySet.Controls.CheckBoxLabelStyle
        Dim checkboxlabelstyle4 As PureComponents.EntrySet.Controls.CheckBoxLabelStyle = New PureComponents.EntrySet.Controls.CheckBoxLabelStyle
        Dim checkboxlabelstyle3 As PureComponents.EntrySet.Controls.CheckBoxLabelStyle = New PureComponents.EntrySet.Controls.CheckBoxLabelStyle
        Dim checkboxlabelstyle2 As PureComponents.EntrySet.Controls.CheckBoxLabelStyle = New PureComponents.EntrySet.Controls.CheckBoxLabelStyle
        Dim checkboxstyle6 As PureComponents.EntrySet.Controls.CheckBoxStyle = New PureComponents.EntrySet.Controls.CheckBoxStyle
        Dim checkboxstyle5 As PureComponents.EntrySet.Controls.CheckBoxStyle = New PureComponents.EntrySet.Controls.CheckBoxStyle
        Dim checkboxstyle4 As PureComponents.EntrySet.Controls.CheckBoxStyle = New PureComponents.EntrySet.Controls.CheckBoxStyle
        Dim checkboxstyle2 As PureComponents.EntrySet.Controls.CheckBoxStyle = New PureComponents.EntrySet.Controls.CheckBoxStyle
        Dim checkboxstyle3 As PureComponents.EntrySet.Controls.CheckBoxStyle = New PureComponents.EntrySet.Controls.CheckBoxStyle
        Dim checkboxstyle7 As PureComponents.EntrySet.Controls.CheckBoxStyle = New PureComponents.EntrySet.Controls.CheckBoxStyle
        Dim checksignstyle6 As PureComponents.EntrySet.Controls.CheckSignStyle = New PureComponents.EntrySet.Controls.CheckSignStyle
        Dim checksignstyle5 As PureComponents.EntrySet.Controls.CheckSignStyle = New PureComponents.EntrySet.Controls.CheckSignStyle
        Dim checksignstyle4 As PureComponents.EntrySet.Controls.CheckSignStyle = New PureComponents.EntrySet.Controls.CheckSignStyle
        Dim checksignstyle2 As PureComponents.EntrySet.Controls.CheckSignStyle = New PureComponents.EntrySet.Controls.CheckSignStyle
        Dim checksignstyle3 As PureComponents.EntrySet.Controls.CheckSignStyle = New PureComponents.EntrySet.Controls.CheckSignStyle
        Dim checksignstyle7 As PureComponents.EntrySet.Controls.CheckSignStyle = New PureComponents.EntrySet.Controls.CheckSignStyle
        Dim containerpanelstyle1 As PureComponents.EntrySet.Controls.ContainerPanelStyle = New PureComponents.EntrySet.Controls.ContainerPanelStyle
        Dim controlprogressstyle1 As PureComponents.EntrySet.Controls.ControlProgressStyle = New PureComponents.EntrySet.Controls.ControlProgressStyle
        Dim dividerstyle2 As PureComponents.EntrySet.Controls.DividerStyle = New PureComponents.EntrySet.Controls.DividerStyle
        Dim dividerstyle1 As PureComponents.EntrySet.Controls.DividerStyle = New PureComponents.EntrySet.Controls.DividerStyle
        Dim editboxstyle1 As PureComponents.EntrySet.Controls.EditBoxStyle = New PureComponents.EntrySet.Controls.EditBoxStyle
        Dim groupboxheaderstyle1 As PureComponents.EntrySet.Controls.GroupBoxHeaderStyle = New PureComponents.EntrySet.Controls.GroupBoxHeaderStyle
        Dim groupboxstyle1 As PureComponents.EntrySet.Controls.GroupBoxStyle = New PureComponents.EntrySet.Controls.GroupBoxStyle
        Dim headerborderstyle6 As PureComponents.EntrySet.Controls.HeaderBorderStyle = New PureComponents.EntrySet.Controls.HeaderBorderStyle
        Dim headerborderstyle5 As PureComponents.EntrySet.Controls.HeaderBorderStyle = New PureComponents.EntrySet.Controls.HeaderBorderStyle
        Dim headerborderstyle4 As PureComponents.EntrySet.Controls.HeaderBorderStyle = New PureComponents.EntrySet.Controls.HeaderBorderStyle
        Dim headerborderstyle3 As PureComponents.EntrySet.Controls.HeaderBorderStyle = New PureComponents.EntrySet.Controls.HeaderBorderStyle
        Dim headerborderstyle1 As PureComponents.EntrySet.Controls.HeaderBorderStyle = New PureComponents.EntrySet.Controls.HeaderBorderStyle
        Dim headerborderstyle2 As PureComponents.EntrySet.Controls.HeaderBorderStyle = New PureComponents.EntrySet.Controls.HeaderBorderStyle
        Dim headerborderstyle7 As PureComponents.EntrySet.Controls.HeaderBorderStyle = New PureComponents.EntrySet.Controls.HeaderBorderStyle
        Dim headerborderstyle8 As PureComponents.EntrySet.Controls.HeaderBorderStyle = New PureComponents.EntrySet.Controls.HeaderBorderStyle
        Dim headerborderstyle9 As PureComponents.EntrySet.Controls.HeaderBorderStyle = New PureComponents.EntrySet.Controls.HeaderBorderStyle
        Dim headerborderstyle10 As PureComponents.EntrySet.Controls.HeaderBorderStyle = New PureComponents.EntrySet.Controls.HeaderBorderStyle
        Dim headerborderstyle11 As PureComponents.EntrySet.Controls.HeaderBorderStyle = New PureComponents.EntrySet.Controls.HeaderBorderStyle
        Dim headerborderstyle12 As PureComponents.EntrySet.Controls.HeaderBorderStyle = New PureComponents.EntrySet.Controls.HeaderBorderStyle
        Dim headerstyle3 As PureComponents.EntrySet.Controls.HeaderStyle = New PureComponents.EntrySet.Controls.HeaderStyle
        Dim headerstyle1 As PureComponents.EntrySet.Controls.HeaderStyle = New PureComponents.EntrySet.Controls.HeaderStyle
        Dim headerstyle2 As PureComponents.EntrySet.Controls.HeaderStyle = New PureComponents.EntrySet.Controls.HeaderStyle
        Dim labelstyle2 As PureComponents.EntrySet.Controls.LabelStyle = New PureComponents.EntrySet.Controls.LabelStyle
        Dim labelstyle3 As PureComponents.EntrySet.Controls.LabelStyle = New PureComponents.EntrySet.Controls.LabelStyle
        Dim labelstyle1 As PureComponents.EntrySet.Controls.LabelStyle = New PureComponents.EntrySet.Controls.LabelStyle
        Dim labelstyle4 As PureComponents.EntrySet.Controls.LabelStyle = New PureComponents.EntrySet.Controls.LabelStyle
        Dim markstyle1 As PureComponents.EntrySet.MarkStyle = New PureComponents.EntrySet.MarkStyle
        Dim markstyle2 As PureComponents.EntrySet.MarkStyle = New PureComponents.EntrySet.MarkStyle
        Dim screentip1 As PureComponents.EntrySet.Controls.ScreenTip = New PureComponents.EntrySet.Controls.ScreenTip
        Dim stickylabel1 As PureComponents.EntrySet.Controls.StickyLabel = New PureComponents.EntrySet.Controls.StickyLabel
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewComputer))
        Me.FormManager1 = New PureComponents.EntrySet.Controls.FormManager
        Me.Forest_Container = New PureComponents.EntrySet.Controls.FormManagerStyle
        Me.Forest_EditBox = New PureComponents.EntrySet.Controls.FormManagerStyle
        Me.Forest_Label = New PureComponents.EntrySet.Controls.FormManagerStyle
        Me.Gold_Container = New PureComponents.EntrySet.Controls.FormManagerStyle
        Me.Gold_EditBox = New PureComponents.EntrySet.Controls.FormManagerStyle
        Me.Gold_Label = New PureComponents.EntrySet.Controls.FormManagerStyle
        Me.Ocean_Container = New PureComponents.EntrySet.Controls.FormManagerStyle
        Me.Ocean_EditBox = New PureComponents.EntrySet.Controls.FormManagerStyle
        Me.Ocean_Label = New PureComponents.EntrySet.Controls.FormManagerStyle
        Me.Rose_Container = New PureComponents.EntrySet.Controls.FormManagerStyle
        Me.Rose_EditBox = New PureComponents.EntrySet.Controls.FormManagerStyle
        Me.Rose_Label = New PureComponents.EntrySet.Controls.FormManagerStyle
        Me.Silver_Container = New PureComponents.EntrySet.Controls.FormManagerStyle
        Me.Silver_EditBox = New PureComponents.EntrySet.Controls.FormManagerStyle
        Me.Silver_Label = New PureComponents.EntrySet.Controls.FormManagerStyle
        Me.Sky_Container = New PureComponents.EntrySet.Controls.FormManagerStyle
        Me.Sky_EditBox = New PureComponents.EntrySet.Controls.FormManagerStyle
        Me.Sky_Label = New PureComponents.EntrySet.Controls.FormManagerStyle
        Me.Sunset_Container = New PureComponents.EntrySet.Controls.FormManagerStyle
        Me.Sunset_EditBox = New PureComponents.EntrySet.Controls.FormManagerStyle
        Me.Sunset_Label = New PureComponents.EntrySet.Controls.FormManagerStyle
        Me.Wood_Container = New PureComponents.EntrySet.Controls.FormManagerStyle
        Me.Wood_EditBox = New PureComponents.EntrySet.Controls.FormManagerStyle
        Me.Wood_Label = New PureComponents.EntrySet.Controls.FormManagerStyle
        Me.lblDescription = New PureComponents.EntrySet.Controls.Label
        Me.divider2 = New PureComponents.EntrySet.Controls.Divider
        Me.divider1 = New PureComponents.EntrySet.Controls.Divider
        Me.lblPicture = New PureComponents.EntrySet.Controls.Label
        Me.headerTop1 = New PureComponents.EntrySet.Controls.Header
        Me.btnNext = New PureComponents.EntrySet.Controls.Button
        Me.btnCancel = New PureComponents.EntrySet.Controls.Button
        Me.headerBottom = New PureComponents.EntrySet.Controls.Header
        Me.btnBack = New PureComponents.EntrySet.Controls.Button
        Me.btnHelp = New PureComponents.EntrySet.Controls.Button
        Me.headerTop2 = New PureComponents.EntrySet.Controls.Header
        Me.lblInstruction = New PureComponents.EntrySet.Controls.Label
        Me.label1 = New PureComponents.EntrySet.Controls.Label
        Me.editBox1 = New PureComponents.EntrySet.Controls.EditBox
        Me.checkBox1 = New PureComponents.EntrySet.Controls.CheckBox
        Me.radioButton1 = New PureComponents.EntrySet.Controls.RadioButton
        Me.radioButton2 = New PureComponents.EntrySet.Controls.RadioButton
        Me.radioButton3 = New PureComponents.EntrySet.Controls.RadioButton
        Me.checkBox2 = New PureComponents.EntrySet.Controls.CheckBox
        Me.checkBox21 = New PureComponents.EntrySet.Controls.CheckBox
        Me.groupBox1 = New PureComponents.EntrySet.Controls.GroupBox
        Me.containerPanel1 = New PureComponents.EntrySet.Controls.ContainerPanel
        Me.mainWizardPanel = New System.Windows.Forms.Panel
        CType(Me.lblDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInstruction, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.editBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.radioButton1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.radioButton2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.radioButton3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupBox1.SuspendLayout()
        Me.containerPanel1.SuspendLayout()
        Me.mainWizardPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'FormManager1
        '
        Me.FormManager1.HostingForm = Me
        Me.FormManager1.Styles.AddRange(New PureComponents.EntrySet.Controls.FormManagerStyle() {Me.Forest_Container, Me.Forest_EditBox, Me.Forest_Label, Me.Gold_Container, Me.Gold_EditBox, Me.Gold_Label, Me.Ocean_Container, Me.Ocean_EditBox, Me.Ocean_Label, Me.Rose_Container, Me.Rose_EditBox, Me.Rose_Label, Me.Silver_Container, Me.Silver_EditBox, Me.Silver_Label, Me.Sky_Container, Me.Sky_EditBox, Me.Sky_Label, Me.Sunset_Container, Me.Sunset_EditBox, Me.Sunset_Label, Me.Wood_Container, Me.Wood_EditBox, Me.Wood_Label})
        '
        'Forest_Container
        '
        Me.Forest_Container.BackColor = System.Drawing.Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.Forest_Container.BorderColor = System.Drawing.Color.DarkGreen
        Me.Forest_Container.FadeColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(126, Byte), Integer))
        Me.Forest_Container.FillStyle = PureComponents.EntrySet.FillStyle.GradientVertical
        Me.Forest_Container.ForeColor = System.Drawing.Color.Black
        Me.Forest_Container.Name = "Forest_Container"
        '
        'Forest_EditBox
        '
        Me.Forest_EditBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(181, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.Forest_EditBox.BorderColor = System.Drawing.Color.ForestGreen
        Me.Forest_EditBox.FadeColor = System.Drawing.Color.White
        Me.Forest_EditBox.ForeColor = System.Drawing.Color.Black
        Me.Forest_EditBox.Name = "Forest_EditBox"
        '
        'Forest_Label
        '
        Me.Forest_Label.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Forest_Label.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Forest_Label.FadeColor = System.Drawing.Color.DarkGreen
        Me.Forest_Label.ForeColor = System.Drawing.Color.White
        Me.Forest_Label.Name = "Forest_Label"
        '
        'Gold_Container
        '
        Me.Gold_Container.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.Gold_Container.BorderColor = System.Drawing.Color.DarkGoldenrod
        Me.Gold_Container.FadeColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.Gold_Container.FillStyle = PureComponents.EntrySet.FillStyle.GradientVertical
        Me.Gold_Container.ForeColor = System.Drawing.Color.Black
        Me.Gold_Container.Name = "Gold_Container"
        '
        'Gold_EditBox
        '
        Me.Gold_EditBox.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.Gold_EditBox.BorderColor = System.Drawing.Color.Goldenrod
        Me.Gold_EditBox.FadeColor = System.Drawing.Color.White
        Me.Gold_EditBox.ForeColor = System.Drawing.Color.Black
        Me.Gold_EditBox.Name = "Gold_EditBox"
        '
        'Gold_Label
        '
        Me.Gold_Label.BackColor = System.Drawing.Color.Goldenrod
        Me.Gold_Label.BorderColor = System.Drawing.Color.DarkGoldenrod
        Me.Gold_Label.FadeColor = System.Drawing.Color.SaddleBrown
        Me.Gold_Label.ForeColor = System.Drawing.Color.White
        Me.Gold_Label.Name = "Gold_Label"
        '
        'Ocean_Container
        '
        Me.Ocean_Container.BackColor = System.Drawing.Color.PaleTurquoise
        Me.Ocean_Container.BorderColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(111, Byte), Integer))
        Me.Ocean_Container.FadeColor = System.Drawing.Color.FromArgb(CType(CType(137, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(179, Byte), Integer))
        Me.Ocean_Container.FillStyle = PureComponents.EntrySet.FillStyle.GradientVertical
        Me.Ocean_Container.ForeColor = System.Drawing.Color.Black
        Me.Ocean_Container.Name = "Ocean_Container"
        '
        'Ocean_EditBox
        '
        Me.Ocean_EditBox.BackColor = System.Drawing.Color.LightCyan
        Me.Ocean_EditBox.BorderColor = System.Drawing.Color.CadetBlue
        Me.Ocean_EditBox.FadeColor = System.Drawing.Color.White
        Me.Ocean_EditBox.ForeColor = System.Drawing.Color.Black
        Me.Ocean_EditBox.Name = "Ocean_EditBox"
        '
        'Ocean_Label
        '
        Me.Ocean_Label.BackColor = System.Drawing.Color.MediumTurquoise
        Me.Ocean_Label.BorderColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(111, Byte), Integer))
        Me.Ocean_Label.FadeColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Ocean_Label.ForeColor = System.Drawing.Color.White
        Me.Ocean_Label.Name = "Ocean_Label"
        '
        'Rose_Container
        '
        Me.Rose_Container.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.Rose_Container.BorderColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(34, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Rose_Container.FadeColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(137, Byte), Integer), CType(CType(147, Byte), Integer))
        Me.Rose_Container.FillStyle = PureComponents.EntrySet.FillStyle.GradientVertical
        Me.Rose_Container.ForeColor = System.Drawing.Color.Black
        Me.Rose_Container.Name = "Rose_Container"
        '
        'Rose_EditBox
        '
        Me.Rose_EditBox.BackColor = System.Drawing.Color.MistyRose
        Me.Rose_EditBox.BorderColor = System.Drawing.Color.Red
        Me.Rose_EditBox.FadeColor = System.Drawing.Color.White
        Me.Rose_EditBox.ForeColor = System.Drawing.Color.Black
        Me.Rose_EditBox.Name = "Rose_EditBox"
        '
        'Rose_Label
        '
        Me.Rose_Label.BackColor = System.Drawing.Color.Red
        Me.Rose_Label.BorderColor = System.Drawing.Color.Maroon
        Me.Rose_Label.FadeColor = System.Drawing.Color.DarkRed
        Me.Rose_Label.ForeColor = System.Drawing.Color.White
        Me.Rose_Label.Name = "Rose_Label"
        '
        'Silver_Container
        '
        Me.Silver_Container.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.Silver_Container.BorderColor = System.Drawing.Color.Gray
        Me.Silver_Container.FadeColor = System.Drawing.Color.LightGray
        Me.Silver_Container.FillStyle = PureComponents.EntrySet.FillStyle.GradientVertical
        Me.Silver_Container.ForeColor = System.Drawing.Color.Black
        Me.Silver_Container.Name = "Silver_Container"
        '
        'Silver_EditBox
        '
        Me.Silver_EditBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.Silver_EditBox.BorderColor = System.Drawing.Color.DarkGray
        Me.Silver_EditBox.FadeColor = System.Drawing.Color.White
        Me.Silver_EditBox.ForeColor = System.Drawing.Color.Black
        Me.Silver_EditBox.Name = "Silver_EditBox"
        '
        'Silver_Label
        '
        Me.Silver_Label.BackColor = System.Drawing.Color.Gainsboro
        Me.Silver_Label.BorderColor = System.Drawing.Color.DarkGray
        Me.Silver_Label.FadeColor = System.Drawing.Color.DimGray
        Me.Silver_Label.ForeColor = System.Drawing.Color.White
        Me.Silver_Label.Name = "Silver_Label"
        '
        'Sky_Container
        '
        Me.Sky_Container.BackColor = System.Drawing.Color.LightBlue
        Me.Sky_Container.BorderColor = System.Drawing.Color.Blue
        Me.Sky_Container.FadeColor = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(181, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.Sky_Container.FillStyle = PureComponents.EntrySet.FillStyle.GradientVertical
        Me.Sky_Container.ForeColor = System.Drawing.Color.Black
        Me.Sky_Container.Name = "Sky_Container"
        '
        'Sky_EditBox
        '
        Me.Sky_EditBox.BackColor = System.Drawing.Color.LightBlue
        Me.Sky_EditBox.BorderColor = System.Drawing.Color.Blue
        Me.Sky_EditBox.FadeColor = System.Drawing.Color.White
        Me.Sky_EditBox.ForeColor = System.Drawing.Color.Black
        Me.Sky_EditBox.Name = "Sky_EditBox"
        '
        'Sky_Label
        '
        Me.Sky_Label.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.Sky_Label.BorderColor = System.Drawing.Color.RoyalBlue
        Me.Sky_Label.FadeColor = System.Drawing.Color.MediumBlue
        Me.Sky_Label.ForeColor = System.Drawing.Color.White
        Me.Sky_Label.Name = "Sky_Label"
        '
        'Sunset_Container
        '
        Me.Sunset_Container.BackColor = System.Drawing.Color.NavajoWhite
        Me.Sunset_Container.BorderColor = System.Drawing.Color.Firebrick
        Me.Sunset_Container.FadeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(97, Byte), Integer))
        Me.Sunset_Container.FillStyle = PureComponents.EntrySet.FillStyle.GradientVertical
        Me.Sunset_Container.ForeColor = System.Drawing.Color.Black
        Me.Sunset_Container.Name = "Sunset_Container"
        '
        'Sunset_EditBox
        '
        Me.Sunset_EditBox.BackColor = System.Drawing.Color.NavajoWhite
        Me.Sunset_EditBox.BorderColor = System.Drawing.Color.Chocolate
        Me.Sunset_EditBox.FadeColor = System.Drawing.Color.White
        Me.Sunset_EditBox.ForeColor = System.Drawing.Color.Black
        Me.Sunset_EditBox.Name = "Sunset_EditBox"
        '
        'Sunset_Label
        '
        Me.Sunset_Label.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Sunset_Label.BorderColor = System.Drawing.Color.DarkRed
        Me.Sunset_Label.FadeColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Sunset_Label.ForeColor = System.Drawing.Color.White
        Me.Sunset_Label.Name = "Sunset_Label"
        '
        'Wood_Container
        '
        Me.Wood_Container.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.Wood_Container.BorderColor = System.Drawing.Color.FromArgb(CType(CType(119, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.Wood_Container.FadeColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(163, Byte), Integer))
        Me.Wood_Container.FillStyle = PureComponents.EntrySet.FillStyle.GradientVertical
        Me.Wood_Container.ForeColor = System.Drawing.Color.Black
        Me.Wood_Container.Name = "Wood_Container"
        '
        'Wood_EditBox
        '
        Me.Wood_EditBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.Wood_EditBox.BorderColor = System.Drawing.Color.FromArgb(CType(CType(119, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.Wood_EditBox.FadeColor = System.Drawing.Color.White
        Me.Wood_EditBox.ForeColor = System.Drawing.Color.Black
        Me.Wood_EditBox.Name = "Wood_EditBox"
        '
        'Wood_Label
        '
        Me.Wood_Label.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.Wood_Label.BorderColor = System.Drawing.Color.FromArgb(CType(CType(119, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.Wood_Label.FadeColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(79, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.Wood_Label.ForeColor = System.Drawing.Color.White
        Me.Wood_Label.Name = "Wood_Label"
        '
        'lblDescription
        '
        Me.lblDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDescription.ForeColor = System.Drawing.Color.White
        Me.lblDescription.Location = New System.Drawing.Point(184, 12)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(346, 32)
        labelstyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        labelstyle2.ForeColor = System.Drawing.Color.White
        Me.lblDescription.Style = labelstyle2
        Me.lblDescription.TabIndex = 8
        Me.lblDescription.TabStop = False
        Me.lblDescription.Text = "Please enter the following:"
        '
        'divider2
        '
        Me.divider2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.divider2.Location = New System.Drawing.Point(0, 301)
        Me.divider2.Name = "divider2"
        Me.divider2.Size = New System.Drawing.Size(542, 2)
        dividerstyle2.FadeColor = System.Drawing.Color.Transparent
        dividerstyle2.Fading = PureComponents.EntrySet.Controls.DividerFading.Center
        dividerstyle2.LineColor = System.Drawing.Color.LightCyan
        Me.divider2.Style = dividerstyle2
        Me.divider2.TabIndex = 1
        Me.divider2.TabStop = False
        '
        'divider1
        '
        Me.divider1.Dock = System.Windows.Forms.DockStyle.Top
        Me.divider1.Location = New System.Drawing.Point(0, 0)
        Me.divider1.Name = "divider1"
        Me.divider1.Size = New System.Drawing.Size(542, 2)
        dividerstyle1.FadeColor = System.Drawing.Color.Transparent
        dividerstyle1.Fading = PureComponents.EntrySet.Controls.DividerFading.Center
        dividerstyle1.LineColor = System.Drawing.Color.LightCyan
        Me.divider1.Style = dividerstyle1
        Me.divider1.TabIndex = 0
        Me.divider1.TabStop = False
        '
        'lblPicture
        '
        Me.lblPicture.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblPicture.BackColor = System.Drawing.Color.Transparent
        Me.lblPicture.BackgroundImage = CType(resources.GetObject("lblPicture.BackgroundImage"), System.Drawing.Image)
        Me.lblPicture.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.lblPicture.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.lblPicture.Location = New System.Drawing.Point(8, 12)
        Me.lblPicture.Name = "lblPicture"
        Me.lblPicture.Size = New System.Drawing.Size(164, 152)
        labelstyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(73, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(255, Byte), Integer))
        labelstyle3.BorderColor = System.Drawing.Color.LightCyan
        labelstyle3.BorderStyle = PureComponents.EntrySet.BorderStyle.Solid
        labelstyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        labelstyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(161, Byte), Integer))
        labelstyle3.Shape = PureComponents.EntrySet.Shape.Square
        Me.lblPicture.Style = labelstyle3
        Me.lblPicture.TabIndex = 6
        Me.lblPicture.TabStop = False
        Me.lblPicture.Text = "Place your image here"
        Me.lblPicture.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'headerTop1
        '
        Me.headerTop1.BackColor = System.Drawing.Color.Transparent
        Me.headerTop1.Dock = System.Windows.Forms.DockStyle.Top
        Me.headerTop1.Image = Nothing
        Me.headerTop1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.headerTop1.Location = New System.Drawing.Point(0, 0)
        Me.headerTop1.Name = "headerTop1"
        Me.headerTop1.Size = New System.Drawing.Size(542, 20)
        headerborderstyle6.Width = 0
        headerstyle3.BorderBottom = headerborderstyle6
        headerborderstyle5.FadeColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(245, Byte), Integer))
        headerborderstyle5.LineColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(245, Byte), Integer))
        headerborderstyle5.Width = 0
        headerstyle3.BorderLeft = headerborderstyle5
        headerborderstyle4.FadeColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(245, Byte), Integer))
        headerborderstyle4.LineColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        headerborderstyle4.Width = 0
        headerstyle3.BorderRight = headerborderstyle4
        headerborderstyle3.FadeColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(245, Byte), Integer))
        headerborderstyle3.LineColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        headerborderstyle3.Width = 0
        headerstyle3.BorderTop = headerborderstyle3
        headerstyle3.Font = New System.Drawing.Font("Verdana", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        headerstyle3.FontSubstring = New System.Drawing.Font("Verdana", 8.25!)
        Me.headerTop1.Style = headerstyle3
        Me.headerTop1.TabIndex = 10
        Me.headerTop1.Text = "Step 1: Enter Basic Information"
        Me.headerTop1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.Description = Nothing
        Me.btnNext.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnNext.Location = New System.Drawing.Point(374, 345)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(76, 24)
        buttonstyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnNext.Style = buttonstyle2
        Me.btnNext.TabIndex = 0
        Me.btnNext.Text = "Next >"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Description = Nothing
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(458, 345)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(76, 24)
        buttonstyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnCancel.Style = buttonstyle3
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'headerBottom
        '
        Me.headerBottom.BackColor = System.Drawing.Color.Transparent
        Me.headerBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.headerBottom.Image = Nothing
        Me.headerBottom.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.headerBottom.Location = New System.Drawing.Point(0, 339)
        Me.headerBottom.Name = "headerBottom"
        Me.headerBottom.Size = New System.Drawing.Size(542, 36)
        headerstyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(102, Byte), Integer))
        headerborderstyle7.Width = 0
        headerstyle1.BorderBottom = headerborderstyle7
        headerborderstyle8.FadeColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(245, Byte), Integer))
        headerborderstyle8.LineColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(245, Byte), Integer))
        headerborderstyle8.Width = 0
        headerstyle1.BorderLeft = headerborderstyle8
        headerborderstyle9.FadeColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(245, Byte), Integer))
        headerborderstyle9.LineColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        headerborderstyle9.Width = 0
        headerstyle1.BorderRight = headerborderstyle9
        headerborderstyle10.FadeColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(245, Byte), Integer))
        headerborderstyle10.LineColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        headerborderstyle10.Width = 0
        headerstyle1.BorderTop = headerborderstyle10
        headerstyle1.FillStyle = PureComponents.EntrySet.FillStyle.[None]
        headerstyle1.Font = New System.Drawing.Font("Verdana", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        headerstyle1.FontSubstring = New System.Drawing.Font("Verdana", 8.25!)
        Me.headerBottom.Style = headerstyle1
        Me.headerBottom.TabIndex = 11
        Me.headerBottom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnBack
        '
        Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBack.Description = Nothing
        Me.btnBack.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnBack.Location = New System.Drawing.Point(290, 345)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(76, 24)
        buttonstyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnBack.Style = buttonstyle1
        Me.btnBack.TabIndex = 1
        Me.btnBack.Text = "< Back"
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.Description = Nothing
        Me.btnHelp.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnHelp.Location = New System.Drawing.Point(8, 345)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(76, 24)
        buttonstyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnHelp.Style = buttonstyle5
        Me.btnHelp.TabIndex = 3
        Me.btnHelp.Text = "Help"
        '
        'headerTop2
        '
        Me.headerTop2.BackColor = System.Drawing.Color.Transparent
        Me.headerTop2.Dock = System.Windows.Forms.DockStyle.Top
        Me.headerTop2.Image = Nothing
        Me.headerTop2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.headerTop2.Location = New System.Drawing.Point(0, 20)
        Me.headerTop2.Name = "headerTop2"
        Me.headerTop2.Size = New System.Drawing.Size(542, 16)
        headerstyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(102, Byte), Integer))
        headerborderstyle1.Width = 0
        headerstyle2.BorderBottom = headerborderstyle1
        headerborderstyle2.FadeColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(245, Byte), Integer))
        headerborderstyle2.LineColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(245, Byte), Integer))
        headerborderstyle2.Width = 0
        headerstyle2.BorderLeft = headerborderstyle2
        headerborderstyle11.FadeColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(245, Byte), Integer))
        headerborderstyle11.LineColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        headerborderstyle11.Width = 0
        headerstyle2.BorderRight = headerborderstyle11
        headerborderstyle12.FadeColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(245, Byte), Integer))
        headerborderstyle12.LineColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        headerborderstyle12.Width = 0
        headerstyle2.BorderTop = headerborderstyle12
        headerstyle2.FillStyle = PureComponents.EntrySet.FillStyle.[None]
        headerstyle2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        headerstyle2.FontSubstring = New System.Drawing.Font("Verdana", 8.25!)
        headerstyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.headerTop2.Style = headerstyle2
        Me.headerTop2.TabIndex = 14
        Me.headerTop2.Text = "This is used to help identify the computer"
        Me.headerTop2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInstruction
        '
        Me.lblInstruction.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInstruction.BackColor = System.Drawing.Color.Transparent
        Me.lblInstruction.ForeColor = System.Drawing.Color.White
        Me.lblInstruction.Location = New System.Drawing.Point(184, 275)
        Me.lblInstruction.Name = "lblInstruction"
        Me.lblInstruction.Size = New System.Drawing.Size(346, 16)
        labelstyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        labelstyle1.ForeColor = System.Drawing.Color.White
        Me.lblInstruction.Style = labelstyle1
        Me.lblInstruction.TabIndex = 9
        Me.lblInstruction.TabStop = False
        Me.lblInstruction.Text = "Click Next to continue."
        '
        'label1
        '
        Me.label1.BackColor = System.Drawing.Color.Transparent
        Me.label1.ForeColor = System.Drawing.Color.White
        Me.label1.Location = New System.Drawing.Point(204, 50)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(264, 37)
        labelstyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        labelstyle4.ForeColor = System.Drawing.Color.White
        Me.label1.Style = labelstyle4
        Me.label1.TabIndex = 11
        Me.label1.TabStop = False
        Me.label1.Text = "label1"
        '
        'editBox1
        '
        Me.editBox1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.None
        Me.editBox1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.None
        Me.editBox1.Description = Nothing
        Me.editBox1.HintText = ""
        Me.editBox1.LeftMark.Style = markstyle1
        Me.editBox1.Location = New System.Drawing.Point(204, 68)
        Me.editBox1.Name = "editBox1"
        Me.editBox1.RightMark.Style = markstyle2
        screentip1.BackColor = System.Drawing.Color.WhiteSmoke
        screentip1.BorderColor = System.Drawing.Color.DarkGray
        screentip1.FadeColor = System.Drawing.Color.White
        screentip1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        screentip1.ForeColor = System.Drawing.Color.Black
        Me.editBox1.ScreenTip = screentip1
        Me.editBox1.Size = New System.Drawing.Size(264, 20)
        stickylabel1.Alignment = System.Drawing.ContentAlignment.TopLeft
        stickylabel1.LabelControl = Me.label1
        Me.editBox1.StickyLabel = stickylabel1
        editboxstyle1.BackColor = System.Drawing.Color.LightCyan
        editboxstyle1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(52, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(180, Byte), Integer))
        editboxstyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        controlprogressstyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(187, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(187, Byte), Integer))
        controlprogressstyle1.FadeColor = System.Drawing.Color.White
        editboxstyle1.ProgressStyle = controlprogressstyle1
        Me.editBox1.Style = editboxstyle1
        Me.editBox1.TabIndex = 0
        '
        'checkBox1
        '
        Me.checkBox1.Description = Nothing
        Me.checkBox1.Location = New System.Drawing.Point(140, 28)
        Me.checkBox1.Name = "checkBox1"
        Me.checkBox1.Size = New System.Drawing.Size(104, 16)
        checksignstyle7.BorderColor = System.Drawing.Color.FromArgb(CType(CType(52, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(180, Byte), Integer))
        checkboxstyle7.CheckStyle = checksignstyle7
        checkboxlabelstyle7.ForeColor = System.Drawing.Color.White
        checkboxstyle7.LabelStyle = checkboxlabelstyle7
        Me.checkBox1.Style = checkboxstyle7
        Me.checkBox1.TabIndex = 3
        Me.checkBox1.Text = "checkBox1"
        '
        'radioButton1
        '
        Me.radioButton1.Description = Nothing
        Me.radioButton1.Location = New System.Drawing.Point(12, 28)
        Me.radioButton1.Name = "radioButton1"
        Me.radioButton1.Size = New System.Drawing.Size(104, 16)
        checksignstyle2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(52, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(180, Byte), Integer))
        checkboxstyle2.CheckStyle = checksignstyle2
        checkboxlabelstyle2.ForeColor = System.Drawing.Color.White
        checkboxstyle2.LabelStyle = checkboxlabelstyle2
        Me.radioButton1.Style = checkboxstyle2
        Me.radioButton1.TabIndex = 0
        Me.radioButton1.Text = "radioButton1"
        '
        'radioButton2
        '
        Me.radioButton2.Description = Nothing
        Me.radioButton2.Location = New System.Drawing.Point(12, 48)
        Me.radioButton2.Name = "radioButton2"
        Me.radioButton2.Size = New System.Drawing.Size(104, 16)
        checksignstyle6.BorderColor = System.Drawing.Color.FromArgb(CType(CType(52, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(180, Byte), Integer))
        checkboxstyle6.CheckStyle = checksignstyle6
        checkboxlabelstyle6.ForeColor = System.Drawing.Color.White
        checkboxstyle6.LabelStyle = checkboxlabelstyle6
        Me.radioButton2.Style = checkboxstyle6
        Me.radioButton2.TabIndex = 1
        Me.radioButton2.Text = "radioButton2"
        '
        'radioButton3
        '
        Me.radioButton3.Description = Nothing
        Me.radioButton3.Location = New System.Drawing.Point(12, 68)
        Me.radioButton3.Name = "radioButton3"
        Me.radioButton3.Size = New System.Drawing.Size(104, 16)
        checksignstyle3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(52, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(180, Byte), Integer))
        checkboxstyle3.CheckStyle = checksignstyle3
        checkboxlabelstyle3.ForeColor = System.Drawing.Color.White
        checkboxstyle3.LabelStyle = checkboxlabelstyle3
        Me.radioButton3.Style = checkboxstyle3
        Me.radioButton3.TabIndex = 2
        Me.radioButton3.Text = "radioButton3"
        '
        'checkBox2
        '
        Me.checkBox2.Description = Nothing
        Me.checkBox2.Location = New System.Drawing.Point(140, 48)
        Me.checkBox2.Name = "checkBox2"
        Me.checkBox2.Size = New System.Drawing.Size(104, 16)
        checksignstyle4.BorderColor = System.Drawing.Color.FromArgb(CType(CType(52, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(180, Byte), Integer))
        checkboxstyle4.CheckStyle = checksignstyle4
        checkboxlabelstyle4.ForeColor = System.Drawing.Color.White
        checkboxstyle4.LabelStyle = checkboxlabelstyle4
        Me.checkBox2.Style = checkboxstyle4
        Me.checkBox2.TabIndex = 4
        Me.checkBox2.Text = "checkBox2"
        '
        'checkBox21
        '
        Me.checkBox21.Description = Nothing
        Me.checkBox21.Location = New System.Drawing.Point(140, 68)
        Me.checkBox21.Name = "checkBox21"
        Me.checkBox21.Size = New System.Drawing.Size(104, 16)
        checksignstyle5.BorderColor = System.Drawing.Color.FromArgb(CType(CType(52, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(180, Byte), Integer))
        checkboxstyle5.CheckStyle = checksignstyle5
        checkboxlabelstyle5.ForeColor = System.Drawing.Color.White
        checkboxstyle5.LabelStyle = checkboxlabelstyle5
        Me.checkBox21.Style = checkboxstyle5
        Me.checkBox21.TabIndex = 5
        Me.checkBox21.Text = "checkBox3"
        '
        'groupBox1
        '
        Me.groupBox1.Controls.Add(Me.checkBox21)
        Me.groupBox1.Controls.Add(Me.checkBox2)
        Me.groupBox1.Controls.Add(Me.radioButton3)
        Me.groupBox1.Controls.Add(Me.radioButton2)
        Me.groupBox1.Controls.Add(Me.radioButton1)
        Me.groupBox1.Controls.Add(Me.checkBox1)
        Me.groupBox1.Location = New System.Drawing.Point(204, 100)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(260, 96)
        groupboxstyle1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(192, Byte), Integer))
        groupboxstyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        groupboxheaderstyle1.BackColor = System.Drawing.Color.RoyalBlue
        groupboxheaderstyle1.BorderColor = System.Drawing.Color.Empty
        groupboxstyle1.HeaderStyle = groupboxheaderstyle1
        Me.groupBox1.Style = groupboxstyle1
        Me.groupBox1.TabIndex = 14
        Me.groupBox1.Text = "groupBox1"
        '
        'containerPanel1
        '
        Me.containerPanel1.Border = PureComponents.EntrySet.Controls.ContainerPanelBorder.All
        Me.containerPanel1.Controls.Add(Me.editBox1)
        Me.containerPanel1.Controls.Add(Me.label1)
        Me.containerPanel1.Controls.Add(Me.groupBox1)
        Me.containerPanel1.Controls.Add(Me.lblInstruction)
        Me.containerPanel1.Controls.Add(Me.lblDescription)
        Me.containerPanel1.Controls.Add(Me.divider2)
        Me.containerPanel1.Controls.Add(Me.divider1)
        Me.containerPanel1.Controls.Add(Me.lblPicture)
        Me.containerPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.containerPanel1.Location = New System.Drawing.Point(0, 36)
        Me.containerPanel1.Name = "containerPanel1"
        Me.containerPanel1.Size = New System.Drawing.Size(542, 303)
        containerpanelstyle1.BackColor = System.Drawing.Color.CornflowerBlue
        containerpanelstyle1.FadeColor = System.Drawing.Color.RoyalBlue
        containerpanelstyle1.FillStyle = PureComponents.EntrySet.FillStyle.GradientVertical
        Me.containerPanel1.Style = containerpanelstyle1
        Me.containerPanel1.TabIndex = 12
        '
        'mainWizardPanel
        '
        Me.mainWizardPanel.Controls.Add(Me.containerPanel1)
        Me.mainWizardPanel.Controls.Add(Me.headerTop2)
        Me.mainWizardPanel.Controls.Add(Me.btnHelp)
        Me.mainWizardPanel.Controls.Add(Me.btnBack)
        Me.mainWizardPanel.Controls.Add(Me.btnNext)
        Me.mainWizardPanel.Controls.Add(Me.btnCancel)
        Me.mainWizardPanel.Controls.Add(Me.headerTop1)
        Me.mainWizardPanel.Controls.Add(Me.headerBottom)
        Me.mainWizardPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mainWizardPanel.Location = New System.Drawing.Point(0, 0)
        Me.mainWizardPanel.Name = "mainWizardPanel"
        Me.mainWizardPanel.Size = New System.Drawing.Size(542, 375)
        Me.mainWizardPanel.TabIndex = 0
        '
        'frmNewComputer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(542, 375)
        Me.Controls.Add(Me.mainWizardPanel)
        Me.Name = "frmNewComputer"
        Me.Text = "frmNewComputer"
        CType(Me.lblDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInstruction, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.editBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.radioButton1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.radioButton2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.radioButton3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupBox1.ResumeLayout(False)
        Me.containerPanel1.ResumeLayout(False)
        Me.mainWizardPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FormManager1 As PureComponents.EntrySet.Controls.FormManager
    Friend WithEvents mainWizardPanel As System.Windows.Forms.Panel
    Friend WithEvents containerPanel1 As PureComponents.EntrySet.Controls.ContainerPanel
    Friend WithEvents editBox1 As PureComponents.EntrySet.Controls.EditBox
    Friend WithEvents label1 As PureComponents.EntrySet.Controls.Label
    Friend WithEvents groupBox1 As PureComponents.EntrySet.Controls.GroupBox
    Friend WithEvents checkBox21 As PureComponents.EntrySet.Controls.CheckBox
    Friend WithEvents checkBox2 As PureComponents.EntrySet.Controls.CheckBox
    Friend WithEvents radioButton3 As PureComponents.EntrySet.Controls.RadioButton
    Friend WithEvents radioButton2 As PureComponents.EntrySet.Controls.RadioButton
    Friend WithEvents radioButton1 As PureComponents.EntrySet.Controls.RadioButton
    Friend WithEvents checkBox1 As PureComponents.EntrySet.Controls.CheckBox
    Friend WithEvents lblInstruction As PureComponents.EntrySet.Controls.Label
    Friend WithEvents lblDescription As PureComponents.EntrySet.Controls.Label
    Friend WithEvents divider2 As PureComponents.EntrySet.Controls.Divider
    Friend WithEvents divider1 As PureComponents.EntrySet.Controls.Divider
    Friend WithEvents lblPicture As PureComponents.EntrySet.Controls.Label
    Friend WithEvents headerTop2 As PureComponents.EntrySet.Controls.Header
    Friend WithEvents btnHelp As PureComponents.EntrySet.Controls.Button
    Friend WithEvents btnBack As PureComponents.EntrySet.Controls.Button
    Friend WithEvents btnNext As PureComponents.EntrySet.Controls.Button
    Friend WithEvents btnCancel As PureComponents.EntrySet.Controls.Button
    Friend WithEvents headerTop1 As PureComponents.EntrySet.Controls.Header
    Friend WithEvents headerBottom As PureComponents.EntrySet.Controls.Header
    Friend WithEvents Forest_Container As PureComponents.EntrySet.Controls.FormManagerStyle
    Friend WithEvents Forest_EditBox As PureComponents.EntrySet.Controls.FormManagerStyle
    Friend WithEvents Forest_Label As PureComponents.EntrySet.Controls.FormManagerStyle
    Friend WithEvents Gold_Container As PureComponents.EntrySet.Controls.FormManagerStyle
    Friend WithEvents Gold_EditBox As PureComponents.EntrySet.Controls.FormManagerStyle
    Friend WithEvents Gold_Label As PureComponents.EntrySet.Controls.FormManagerStyle
    Friend WithEvents Ocean_Container As PureComponents.EntrySet.Controls.FormManagerStyle
    Friend WithEvents Ocean_EditBox As PureComponents.EntrySet.Controls.FormManagerStyle
    Friend WithEvents Ocean_Label As PureComponents.EntrySet.Controls.FormManagerStyle
    Friend WithEvents Rose_Container As PureComponents.EntrySet.Controls.FormManagerStyle
    Friend WithEvents Rose_EditBox As PureComponents.EntrySet.Controls.FormManagerStyle
    Friend WithEvents Rose_Label As PureComponents.EntrySet.Controls.FormManagerStyle
    Friend WithEvents Silver_Container As PureComponents.EntrySet.Controls.FormManagerStyle
    Friend WithEvents Silver_EditBox As PureComponents.EntrySet.Controls.FormManagerStyle
    Friend WithEvents Silver_Label As PureComponents.EntrySet.Controls.FormManagerStyle
    Friend WithEvents Sky_Container As PureComponents.EntrySet.Controls.FormManagerStyle
    Friend WithEvents Sky_EditBox As PureComponents.EntrySet.Controls.FormManagerStyle
    Friend WithEvents Sky_Label As PureComponents.EntrySet.Controls.FormManagerStyle
    Friend WithEvents Sunset_Container As PureComponents.EntrySet.Controls.FormManagerStyle
    Friend WithEvents Sunset_EditBox As PureComponents.EntrySet.Controls.FormManagerStyle
    Friend WithEvents Sunset_Label As PureComponents.EntrySet.Controls.FormManagerStyle
    Friend WithEvents Wood_Container As PureComponents.EntrySet.Controls.FormManagerStyle
    Friend WithEvents Wood_EditBox As PureComponents.EntrySet.Controls.FormManagerStyle
    Friend WithEvents Wood_Label As PureComponents.EntrySet.Controls.FormManagerStyle
End Class
