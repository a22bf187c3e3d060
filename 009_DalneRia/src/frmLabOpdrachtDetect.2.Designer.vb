Partial Class frmLabOpdrachtDetect
    Inherits System.Windows.Forms.Form

    Friend WithEvents _monstersShadowList As System.Windows.Forms.ListBox
    Friend WithEvents _createButton As System.Windows.Forms.Button
    Friend WithEvents _techContactHeaderLabel As System.Windows.Forms.Label
    Friend WithEvents _techContactPhoneLabel As System.Windows.Forms.Label
    Friend WithEvents _techContactEmailLabel As System.Windows.Forms.Label
    Friend WithEvents _techContactNameLabel As System.Windows.Forms.Label
    Friend WithEvents _contactHeaderLabel As System.Windows.Forms.Label
    Friend WithEvents _contactInfixBox As System.Windows.Forms.TextBox
    Friend WithEvents _contactInitialsBox As System.Windows.Forms.TextBox
    Friend WithEvents _sourceInspectablePanel As System.Windows.Forms.Panel
    Friend WithEvents _activeMeasuredYesRadio As RadioButton
    Friend WithEvents _activeMeasuredNoRadio As RadioButton
    Friend WithEvents _placeValueLabel As Label
    Friend WithEvents _addressValueLabel As Label
    Friend WithEvents _placeLabel As Label
    Friend WithEvents _techContactInfixBox As TextBox
    Friend WithEvents _techContactInitialsBox As TextBox
    Friend WithEvents _techContactPhoneBox As TextBox
    Friend WithEvents _techContactEmailBox As TextBox
    Friend WithEvents _techContactLastNameBox As TextBox
    Friend WithEvents _pageLabel14 As Label
    Friend WithEvents _pageLabel15 As Label
    Friend WithEvents _pageLabel16 As Label
    Friend WithEvents _pageLabel12 As Label
    Friend WithEvents _pageLabel13 As Label
    Friend WithEvents _laboratoryValueLabel As Label
    Friend WithEvents _pageLabel4 As Label
    Friend WithEvents _monstercodeColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents _roomMonsterColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents _sourceObjectColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents _typeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents _monsterVolumeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents _analysisPackageColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents _remarksColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents _actionButtonColumn As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents _pictureBox As PictureBox
    Friend WithEvents _infoLabel As Label

    Public ReadOnly Property GetResult As frmLabOpdrachtDetect.OpdrachtResult()
        Get
            Return _results
        End Get
    End Property
End Class
