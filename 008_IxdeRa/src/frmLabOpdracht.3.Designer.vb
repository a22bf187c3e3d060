Partial Class frmLabOpdracht
    Inherits System.Windows.Forms.Form

    Public ReadOnly Property GetResult() As OpdrachtResult
        Get
            Return _result
        End Get
    End Property

    WriteOnly Property SetFont() As Font
        Set(ByVal value As Font)
            _gridFont2 = value
        End Set
    End Property
    WriteOnly Property SetIcon() As Icon
        Set(ByVal value As System.Drawing.Icon)
            _formIcon = value
        End Set
    End Property

    ''' <summary>
    ''' Positie van het laboratorium waar de indicatie aan mag doorgestuurd worden in de labolijst
    ''' </summary>
    WriteOnly Property DefaultLaboSelectedList() As Integer
        Set(ByVal value As Integer)
            _packageIndex = value
        End Set
    End Property

    WriteOnly Property DetectLabo(ByVal DetectIndex() As Integer) As Integer
        Set(ByVal value As Integer)
            _monsterIndex = value
            ReDim Preserve _selectedPackageIds(_monsterIndex)
            If _monsterIndex <= 0 Then Exit Property
            For i = 1 To _monsterIndex
                _selectedPackageIds(i) = DetectIndex(i)
            Next
        End Set
    End Property
    WriteOnly Property OpslaanNietVerzondenOpdrachten() As String
        Set(ByVal value As String)
            _monsterType = value
        End Set
    End Property
    WriteOnly Property StatusWelAangemaaktNietVeronden() As String
        Set(ByVal value As String)
            _monsterSpace = value
        End Set
    End Property
    WriteOnly Property StatusCorrectVerzonden() As String
        Set(ByVal value As String)
            _monsterRemark = value
        End Set
    End Property
    WriteOnly Property BeschikbareMonsters() As String
        Set(ByVal value As String)
            _lineCount += 1
            ReDim Preserve _lines(_lineCount)
            _lines(_lineCount) = value
        End Set
    End Property
    WriteOnly Property MonstersAlGedaan() As String
        Set(ByVal value As String)
            _filterText = value
        End Set
    End Property
    WriteOnly Property BeschikbareInspecteurs(ByVal Inspecteurs() As String, ByVal Nummer() As String) As Integer
        Set(ByVal value As Integer)
            _analysisIndex = value
            ReDim Preserve _analysisNames(_analysisIndex)
            ReDim Preserve _packageNames(_analysisIndex)
            If _analysisIndex <= 0 Then Exit Property
            For i = 1 To _analysisIndex
                _analysisNames(i) = Inspecteurs(i)
                _packageNames(i) = Nummer(i)
            Next
        End Set
    End Property

    WriteOnly Property RuimteBronnen() As String
        Set(ByVal value As String)
            _extraLineCount += 1
            ReDim Preserve _extraLines(_extraLineCount)
            _extraLines(_extraLineCount) = value
        End Set
    End Property

    WriteOnly Property DirProjectAktueel() As String
        Set(ByVal value As String)
            _urgencyName = FtpSessions.AppHelpers.SlashVerwijderMetMap(value)
        End Set
    End Property
    WriteOnly Property DirProjectWerk() As String
        Set(ByVal value As String)
            _remark = FtpSessions.AppHelpers.SlashVerwijderMetMap(value)
        End Set
    End Property
    WriteOnly Property ProjectCode() As String
        Set(ByVal value As String)
            _laboratoryName = value
        End Set
    End Property

    WriteOnly Property ProjectNaam() As String
        Set(ByVal value As String)
            _contactPersonName = value
        End Set
    End Property
    WriteOnly Property SoftwareNaam() As String
        Set(ByVal value As String)
            _messageTitle = value
        End Set
    End Property
    WriteOnly Property BestandLaboratoriumInformatie() As String
        Set(ByVal value As String)
            _contactEmail = value
        End Set
    End Property
    WriteOnly Property ContactpersoonNaam() As String
        Set(ByVal value As String)
            _firstFieldText = value
        End Set
    End Property
    WriteOnly Property ContactpersoonFunctie() As String
        Set(ByVal value As String)
            _customerCode = value
        End Set
    End Property
    WriteOnly Property ContactpersoonEmail() As String
        Set(ByVal value As String)
            _orderNumber = value
        End Set
    End Property
    WriteOnly Property ContactpersoonTelefoon() As String
        Set(ByVal value As String)
            _fourthFieldText = value
        End Set
    End Property
    WriteOnly Property ConfigCentraal() As String
        Set(ByVal value As String)
            _statusMessage = value
            gsRALVORIAAlgemeen.DirConfigCentraal = _statusMessage
        End Set
    End Property
    WriteOnly Property ModusVoorbereiding() As Boolean
        Set(ByVal value As Boolean)
            _isCompact = value
        End Set
    End Property

    WriteOnly Property SetAlternativeFontInventarisatie As Boolean
        Set(value As Boolean)
            _isExpanded = value
        End Set
    End Property
    WriteOnly Property FontInventarisatieGrid As Font
        Set(value As Font)
            _headerFont = value
        End Set
    End Property

    WriteOnly Property FontInventarisatie As Font
        Set(value As Font)
            _fieldFont = value
        End Set
    End Property
    WriteOnly Property FontInventarisatieMenu As Font
        Set(value As Font)
            _gridFont = value
        End Set
    End Property
    WriteOnly Property FibrecountMode As String
        Set(value As String)
            _lastSavedPath = value
        End Set
    End Property
End Class
