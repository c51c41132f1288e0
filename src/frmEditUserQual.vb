Imports System.Xml
Public Class frmEditUserQual
    Private EmployeeID As Integer
    Private EditMode As Boolean = False
    Public uQual As MiscClasses.UserQualification


    'Create a frmEditUserQual Object passing nothing.
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub


    Public Sub New(ByVal EmpID As Integer)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        uQual = New MiscClasses.UserQualification()
        uQual.UserID = EmpID
        EmployeeID = EmpID

    End Sub

    'Creator used for editing an existing EmpQualification
    Public Sub New(ByVal Qual As MiscClasses.UserQualification, ByVal empid As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        uQual = Qual
        EmployeeID = empid
        EditMode = True
    End Sub

    Private Sub frmEditQual_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Setup the form. If in edit mode, then load the new data into the form.
        Try
            LoadQualDefs()
            LoadSerialNumbers()
            dtpExpirationDAte.Value = Now.AddYears(1)
            If EditMode Then
                'load the data 
                ' Setting this raises dtpQualDate_ValueChanged when the value differs, which sets
                ' the expiry to one year after it, so the loaded expiry is set after it.
                dtpQualDate.Value = uQual.DateQualified
                dtpExpirationDAte.Value = uQual.ExpirationDate
                Dim i As Integer
                For i = 0 To cboQualification.Items.Count - 1
                    If uQual.QualDescription = cboQualification.Items(i).ToString Then
                        ' This raises cboQualification_SelectedIndexChanged, which copies the
                        ' definition's ID and description into uQual. The match is on each item's
                        ' ToString text.
                        cboQualification.SelectedIndex = i
                    End If
                Next
                cboSerialNumber.Text = uQual.SerialNumber
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub HandleTagRead(ByVal TagData As String, ByVal TagID As String)
        Try

        Catch ex As Exception

        End Try
    End Sub
    Private Sub LoadQualDefs()

        Me.cboQualification.Items.Clear()
        Dim qd As MiscClasses.QualificationDefinition
        For Each qd In GLOBALS.AllQualDEFS
            Me.cboQualification.Items.Add(qd)
        Next
    End Sub
    Private Sub LoadSerialNumbers()

        Me.cboSerialNumber.Items.Clear()
        Dim aRecord As MiscClasses.AssetRecord
        For Each aRecord In GLOBALS.AllAssets
            Me.cboSerialNumber.Items.Add(aRecord.SerialNumber)
        Next


    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        'Save the data to the XML file.
        Try
            uQual.SerialNumber = Me.cboSerialNumber.Text
            uQual.ExpirationDate = Me.dtpExpirationDAte.Value

            uQual.DateQualified = Me.dtpQualDate.Value

            If SaveUserQualToXML(uQual) Then Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try
    End Sub
    Private Function SaveUserQualToXML(ByVal uQual As MiscClasses.UserQualification) As Boolean

        Dim tempNode As XmlNode
        ' HandHeldDirectory is joined as is, so it must end with a path separator.
        Dim FileName As String = GLOBALS.HandHeldDirectory & "NewUserQuals.XML"



        Try
            Dim xDoc As XmlDocument
            Dim root As XmlNode
            Dim parent As XmlNode

            If (System.IO.File.Exists(FileName)) Then
                xDoc = New XmlDocument
                xDoc.Load(FileName)
                ' The existing root element, after any XML declaration, is detached so the new
                ' record can be added under it and the root put back. Earlier records are kept and
                ' the new one goes last.
                root = xDoc.DocumentElement
                xDoc.RemoveChild(root)
            Else
                xDoc = GLOBALS.setupXMLDocument()
                root = xDoc.CreateElement("Qualifications")
            End If
            parent = xDoc.CreateElement("UserQual")

            'Create and add the ID node.
            tempNode = xDoc.CreateElement("QualID")
            tempNode.InnerText = uQual.QualID.ToString
            parent.AppendChild(tempNode)

            'Create and add the employee node.
            tempNode = xDoc.CreateElement("EmployeeID")
            ' The ID given to the constructor is written here, not uQual.UserID.
            tempNode.InnerText = Me.EmployeeID.ToString
            parent.AppendChild(tempNode)

            tempNode = xDoc.CreateElement("QualDate")
            ' Short dates are written in the current culture's format.
            tempNode.InnerText = uQual.DateQualified.ToShortDateString
            parent.AppendChild(tempNode)

            tempNode = xDoc.CreateElement("ExpirationDate")
            tempNode.InnerText = uQual.ExpirationDate.ToShortDateString
            parent.AppendChild(tempNode)

            tempNode = xDoc.CreateElement("SerialNumber")
            tempNode.InnerText = uQual.SerialNumber
            parent.AppendChild(tempNode)


            root.AppendChild(parent)
            xDoc.AppendChild(root)

            xDoc.Save(FileName)

            Me.Close()
            Return True
        Catch ex As Exception
            MsgBox("Error saving user qualification:  " + ex.Message)
        End Try


    End Function


    Private Sub dtpQualDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpQualDate.ValueChanged
        ' AddYears keeps month and day, except that 29 February becomes 28 February the next year.
        dtpExpirationDAte.Value = dtpQualDate.Value.AddYears(1)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub



    Private Sub cboQualification_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboQualification.SelectedIndexChanged
        Dim QualDef As MiscClasses.QualificationDefinition = CType(cboQualification.SelectedItem, MiscClasses.QualificationDefinition)
        uQual.QualDescription = QualDef.Description
        uQual.QualID = QualDef.QualID
    End Sub

    Private Sub LinkLabel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel1.Click
        Dim myAsset As MiscClasses.AssetRecord
        Dim tagID As String = ""
        Try
            Dim i As Integer
            ' Polls the reader up to 101 times and keeps the first non-empty tag ID. If none
            ' arrives or a read throws, the serial number stays as it was.
            For i = 0 To 100
                tagID = MiscClasses.GetTagID
                If (tagID <> "") Then
                    myAsset = New MiscClasses.AssetRecord(tagID)
                    Me.cboSerialNumber.Text = myAsset.SerialNumber
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
End Class
