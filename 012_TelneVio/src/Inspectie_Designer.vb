Partial Class Inspectie
    Inherits System.Windows.Forms.Form

    'Windows Form Designer support
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart12()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Inspectie))
        Me.DataGridViewTextBoxColumn13.HeaderText = "BemonsterdVolume"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.Visible = False
        Me.DataGridViewTextBoxColumn13.Width = 123
        Me.DataGridViewTextBoxColumn14.HeaderText = "Index"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.Visible = False
        Me.DataGridViewTextBoxColumn14.Width = 58
        Me.DataGridViewTextBoxColumn15.HeaderText = "DateTimeStamp"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.Visible = False
        Me.DataGridViewTextBoxColumn15.Width = 58
        Me.DataGridViewTextBoxColumn16.HeaderText = "Pseudonummer"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.Visible = False
        Me.DataGridViewTextBoxColumn16.Width = 58
        Me.DataGridViewTextBoxColumn17.HeaderText = "Adres/Deel"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn17.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn17.Visible = False
        Me.DataGridViewTextBoxColumn17.Width = 114
        Me.DataGridViewTextBoxColumn18.HeaderText = "Omschrijving"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.Visible = False
        Me.DataGridViewTextBoxColumn19.HeaderText = "Plaatsomschrijving"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.Visible = False
        Me.DataGridViewTextBoxColumn20.HeaderText = "Pompnummer"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.Visible = False
        Me.DataGridViewTextBoxColumn21.HeaderText = "Instrument"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.Visible = False
        Me.DataGridViewTextBoxColumn22.HeaderText = "Filtertype"
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.Visible = False
        Me.DataGridViewTextBoxColumn23.HeaderText = "DebietStart"
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.Visible = False
        Me.DataGridViewTextBoxColumn24.HeaderText = "DebietEind"
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.Visible = False
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1924, 938)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Inspectie"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "TaldaTo Velsavia SC540 - Projectdetails"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabComplex.ResumeLayout(False)
        Me.tabpageComplex.ResumeLayout(False)
        Me.tabpageComplex.PerformLayout()
        Me.tabpageComplexInventory.ResumeLayout(False)
        CType(Me.dgvComplexInventory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.tabProjectgegevens.ResumeLayout(False)
        Me.tabpageProjectidentificatie.ResumeLayout(False)
        Me.tabpageProjectidentificatie.PerformLayout()
        Me.pnlOpdrachtDestructiefWerkToegestaan.ResumeLayout(False)
        Me.pnlOpdrachtDestructiefWerkToegestaan.PerformLayout()
        Me.tabpageEindcontrole.ResumeLayout(False)
        Me.tabEindcontroleSub.ResumeLayout(False)
        Me.tabpageEindcontroleSub1.ResumeLayout(False)
        Me.tabpageEindcontroleSub1.PerformLayout()
        Me.pnlECRemediationSC530.ResumeLayout(False)
        Me.pnlECRemediationSC530.PerformLayout()
        Me.pnlECRemediationHandboekInOvereenstemming.ResumeLayout(False)
        Me.pnlECRemediationHandboekInOvereenstemming.PerformLayout()
        Me.tabpageEindcontroleInrichting.ResumeLayout(False)
        Me.tabpageEindcontroleInrichting.PerformLayout()
        Me.pnlECStorageOfWaste.ResumeLayout(False)
        Me.pnlECStorageOfWaste.PerformLayout()
        Me.pnlECMarks.ResumeLayout(False)
        Me.pnlECMarks.PerformLayout()
        Me.pnlECDecontaminationUnit.ResumeLayout(False)
        Me.pnlECDecontaminationUnit.PerformLayout()
        Me.tabpageEindcontroleSub2.ResumeLayout(False)
        Me.tabpageEindcontroleSub2.PerformLayout()
        Me.pnlECRemediationDTAAanwezig.ResumeLayout(False)
        Me.pnlECRemediationDTAAanwezig.PerformLayout()
        Me.pnlECDocumentsApproved.ResumeLayout(False)
        Me.pnlECDocumentsApproved.PerformLayout()
        Me.pnlECRemediationVrijgaveDTA.ResumeLayout(False)
        Me.pnlECRemediationVrijgaveDTA.PerformLayout()
        Me.pnlECRemediationSloopmeldingAanwezig.ResumeLayout(False)
        Me.pnlECRemediationSloopmeldingAanwezig.PerformLayout()
        Me.tabpageLAVSKoppeling.ResumeLayout(False)
        Me.tabpageLAVSKoppeling.PerformLayout()
        Me.tabpageNotitiesAfspraken.ResumeLayout(False)
        Me.tabpageNAWGegevens.ResumeLayout(False)
        Me.tabpageNAWGegevens.PerformLayout()
        Me.tabpageTekeningenProject.ResumeLayout(False)
        Me.tabpageLocatiegegevens.ResumeLayout(False)
        Me.tabpageLocatiegegevens.PerformLayout()
        Me.TabPagePlanning.ResumeLayout(False)
        Me.TabPagePlanning.PerformLayout()
        Me.pnlTimewaxAddReportDateTime.ResumeLayout(False)
        Me.pnlTimewaxAddReportDateTime.PerformLayout()
        Me.tabpageExportMilestones.ResumeLayout(False)
        Me.tabpageExportMilestones.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.tabInventarisatie.ResumeLayout(False)
        Me.tabpageInventarisatieGegevens.ResumeLayout(False)
        Me.tabpageInventarisatieGegevens.PerformLayout()
        Me.pnlArboMiddelenVoldoen.ResumeLayout(False)
        Me.pnlArboMiddelenVoldoen.PerformLayout()
        Me.pnlWerkplanVoldoet.ResumeLayout(False)
        Me.pnlWerkplanVoldoet.PerformLayout()
        Me.tabpageUitsluitingenEnBeperkingen.ResumeLayout(False)
        Me.tabpageAnalyseopdrachten.ResumeLayout(False)
        Me.tabpageAnalyseopdrachten.PerformLayout()
        Me.tabpageAfronding.ResumeLayout(False)
        Me.tabpageAfronding.PerformLayout()
        Me.pnlAlleRuimtesBezocht.ResumeLayout(False)
        Me.pnlAlleRuimtesBezocht.PerformLayout()
        Me.pnlRemediationConclusionEnd.ResumeLayout(False)
        Me.pnlRemediationConclusionEnd.PerformLayout()
        Me.pnlSafetyPrecautions.ResumeLayout(False)
        Me.pnlSafetyPrecautions.PerformLayout()
        Me.pnlToplaagInspectie.ResumeLayout(False)
        Me.pnlToplaagInspectie.PerformLayout()
        Me.pnlDestructiefWerkUitgevoerd.ResumeLayout(False)
        Me.pnlDestructiefWerkUitgevoerd.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.tabDeskresearch.ResumeLayout(False)
        Me.tabpageDeskresearchBronnen.ResumeLayout(False)
        Me.tabpageDeskresearchBronnen.PerformLayout()
        Me.pnlVooronderzoekVoldoet.ResumeLayout(False)
        Me.pnlVooronderzoekVoldoet.PerformLayout()
        CType(Me.grdDeskresearchbron, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabpageLocatie.ResumeLayout(False)
        Me.tabpageLocatie.PerformLayout()
        Me.pnlInfoLocatieMeerMaligGebruikt.ResumeLayout(False)
        Me.pnlInfoLocatieMeerMaligGebruikt.PerformLayout()
        Me.pnlInGebruik.ResumeLayout(False)
        Me.pnlInGebruik.PerformLayout()
        Me.tabpageDeskresearchResultaten.ResumeLayout(False)
        Me.tabpageDeskresearchResultaten.PerformLayout()
        Me.tabpageDeskresearchChecklist.ResumeLayout(False)
        Me.tabpageDeskresearchChecklist.PerformLayout()
        Me.tabpageGerichtop.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabRuimteBronnen.ResumeLayout(False)
        Me.TabPageRuimte.ResumeLayout(False)
        Me.TabPageRuimte.PerformLayout()
        CType(Me.updRuimteMinimumMonstersKleef, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updRuimteMinimumMonstersLucht, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRuimteVisueleWaarnemingenPotRisico.ResumeLayout(False)
        Me.pnlRuimteVisueleWaarnemingenPotRisico.PerformLayout()
        Me.TabPageRuimteUitslBep.ResumeLayout(False)
        Me.TabPageBronnen.ResumeLayout(False)
        Me.TabPageBronnen.PerformLayout()
        Me.tabBronnenSub.ResumeLayout(False)
        Me.tabpageBronAlgemeen.ResumeLayout(False)
        Me.tabpageBronAlgemeen.PerformLayout()
        Me.tabpageBronInspecteerbaarheid.ResumeLayout(False)
        Me.tabpageBronInspecteerbaarheid.PerformLayout()
        Me.pnlBronDestructiefWerk.ResumeLayout(False)
        Me.pnlBronDestructiefWerk.PerformLayout()
        Me.pnlBronInspecteerbaar.ResumeLayout(False)
        Me.pnlBronInspecteerbaar.PerformLayout()
        Me.pnlBronMeerVelsaviaVemoed.ResumeLayout(False)
        Me.pnlBronMeerVelsaviaVemoed.PerformLayout()
        Me.tabpageBronKenmerken.ResumeLayout(False)
        Me.tabpageBronKenmerken.PerformLayout()
        Me.pnlRisicobeoordeling.ResumeLayout(False)
        Me.pnlBronHechtgebondenheid.ResumeLayout(False)
        Me.pnlBronHechtgebondenheid.PerformLayout()
        Me.tabpageBronAdvies.ResumeLayout(False)
        Me.tabpageBronAdvies.PerformLayout()
        Me.pnlPotentieelRisicovol.ResumeLayout(False)
        Me.pnlPotentieelRisicovol.PerformLayout()
        Me.pnlBronAsbesthoudend.ResumeLayout(False)
        Me.pnlBronAsbesthoudend.PerformLayout()
        Me.pnlRisicoklasseBinnenBuitensanering.ResumeLayout(False)
        Me.pnlRisicoklasseBinnenBuitensanering.PerformLayout()
        Me.tabpageBronEindcontroleOpname.ResumeLayout(False)
        Me.tabpageBronEindcontroleOpname.PerformLayout()
        Me.pnlECOpname7.ResumeLayout(False)
        Me.pnlECOpname7.PerformLayout()
        Me.pnlECOpname6.ResumeLayout(False)
        Me.pnlECOpname6.PerformLayout()
        Me.pnlECOpname5.ResumeLayout(False)
        Me.pnlECOpname5.PerformLayout()
        Me.pnlECOpname4.ResumeLayout(False)
        Me.pnlECOpname4.PerformLayout()
        Me.pnlECOpname3.ResumeLayout(False)
        Me.pnlECOpname3.PerformLayout()
        Me.pnlECOpname2.ResumeLayout(False)
        Me.pnlECOpname2.PerformLayout()
        Me.pnlECOpname1.ResumeLayout(False)
        Me.pnlECOpname1.PerformLayout()
        Me.tabpageBronEindcontroleLocatieBouwdeel.ResumeLayout(False)
        Me.tabpageBronEindcontroleLocatieBouwdeel.PerformLayout()
        Me.pnlECBouwdeel12.ResumeLayout(False)
        Me.pnlECBouwdeel12.PerformLayout()
        Me.pnlECBouwdeel11.ResumeLayout(False)
        Me.pnlECBouwdeel11.PerformLayout()
        Me.pnlECBouwdeel10.ResumeLayout(False)
        Me.pnlECBouwdeel10.PerformLayout()
        Me.pnlECBouwdeel9.ResumeLayout(False)
        Me.pnlECBouwdeel9.PerformLayout()
        Me.pnlECBouwdeel8.ResumeLayout(False)
        Me.pnlECBouwdeel8.PerformLayout()
        Me.pnlECBouwdeel7.ResumeLayout(False)
        Me.pnlECBouwdeel7.PerformLayout()
        Me.pnlECBouwdeel6.ResumeLayout(False)
        Me.pnlECBouwdeel6.PerformLayout()
        Me.pnlECBouwdeel4.ResumeLayout(False)
        Me.pnlECBouwdeel4.PerformLayout()
        Me.pnlECBouwdeel5.ResumeLayout(False)
        Me.pnlECBouwdeel5.PerformLayout()
        Me.pnlECBouwdeel3.ResumeLayout(False)
        Me.pnlECBouwdeel3.PerformLayout()
        Me.pnlECBouwdeel2.ResumeLayout(False)
        Me.pnlECBouwdeel2.PerformLayout()
        Me.pnlECBouwdeel1.ResumeLayout(False)
        Me.pnlECBouwdeel1.PerformLayout()
        Me.tabpageBronEindcontrole.ResumeLayout(False)
        Me.tabpageBronEindcontrole.PerformLayout()
        Me.pnlBronECAllRemovedOndergelegenDelen.ResumeLayout(False)
        Me.pnlBronECAllRemovedOndergelegenDelen.PerformLayout()
        Me.pnlBronECAllRemovedAangelegenDelen.ResumeLayout(False)
        Me.pnlBronECAllRemovedAangelegenDelen.PerformLayout()
        Me.pnlBronECRemediationOK.ResumeLayout(False)
        Me.pnlBronECRemediationOK.PerformLayout()
        Me.pnlBronECVelsaviaLeftBehind.ResumeLayout(False)
        Me.pnlBronECVelsaviaLeftBehind.PerformLayout()
        Me.pnlBronECAllRemoved.ResumeLayout(False)
        Me.pnlBronECAllRemoved.PerformLayout()
        Me.tabpageBronMonsters.ResumeLayout(False)
        Me.tabpageBronMonsters.PerformLayout()
        CType(Me.dgvBronMonsters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabpageBronPerAddress.ResumeLayout(False)
        Me.tabpageBronPerAddress.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.tabEigenFormulieren.ResumeLayout(False)
        Me.tabpageEigenformulier.ResumeLayout(False)
        Me.tabpageEigenformulier.PerformLayout()
        Me.ctxComplexBronnen.ResumeLayout(False)
        Me.ctxComplexStatusAdressen.ResumeLayout(False)
        Me.ctxComplexStatusRuimteBron.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
