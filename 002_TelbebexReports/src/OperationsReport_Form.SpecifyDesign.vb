' Adapts the shared report filter form to the current ReportType by relabelling, hiding and moving
' filter rows, shrinking the lots panel and the form itself. Layout changes run in fixed stages:
' first the lots-panel variants, then the DocumentPosition tweak, then the report-type combo
' items, then a final per-type Select Case. Every stage that shortens the form also records the
' amount in subtractHeight. At the end the form is moved down by half of that total. All pixel
' offsets are design-time units scaled by DpiYRatio or DpiXRatio, so 24 units become CInt(24 *
' 1.25) = 30 pixels at a 1.25 ratio.
Imports Telbebex.Common
Imports Telbebex.Resources

Partial Public Class OperationsReport_Form : Inherits BaseClasses.StandartReportsFilterForm

#Region "Methods"
    ''' <summary>
    ''' Runs every stage in order; later stages read Top and Location values that earlier stages
    ''' already moved, so reordering the blocks changes where controls end up.
    ''' </summary>
    Protected Overrides Sub SpecifyDesign()
        ' Running total of form height removed, in scaled pixels; it is used only to recentre the
        ' form in the last step.
        Dim subtractHeight As Integer = 0
        ' Internal service expenses keep only the lot field, relabelled as serial number, plus the
        ' note row from the lots panel.
        If ReportType = ReportType.InternalExpencesServices Then
            Me.lblLot.Text = Dictionary.GetResource("strSerialNo")
            Me.lblPrice.Visible = False
            Me.tbPrice.Visible = False
            Me.cmbPrice.Visible = False
            Me.lblSerial.Visible = False
            Me.tbSerial.Visible = False
            Me.lblProductionDate.Visible = False
            Me.tbProductionDateFrom.Visible = False
            Me.tbProductionDateTo.Visible = False
            Me.lblEndDate.Visible = False
            Me.tbEndDateFrom.Visible = False
            Me.tbEndDateTo.Visible = False
            Me.lblLotLocation.Visible = False
            Me.tbLocation.Visible = False
            ' 96 units is four 24-unit rows, but the form loses 120, so the space above the panel
            ' also collapses when the panel moves up to the hidden price row.
            Me.pnlLots.Height -= CInt(96F * DpiYRatio)
            subtractHeight = CInt(120F * DpiYRatio)
            Me.Height -= CInt(120F * DpiYRatio)
            Me.pnlLots.Top = Me.cmbPrice.Top
            ' Captions longer than 16 characters get a fixed 100x26 label raised by 4 units,
            ' giving the longer text a taller box than one row.
            If Dictionary.GetResource("strGuaranteePeriod").Length > 16 Then
                Me.lblNote.Top -= CInt(4F * DpiYRatio)
                Me.lblNote.Size = New Size(CInt(100F * DpiXRatio), CInt(26F * DpiYRatio))
            End If
            Me.lblNote.Text = Dictionary.GetResource("strGuaranteePeriod")
            ' The note filter is always active for this report and cannot be switched off.
            Me.chbNote.Checked = True
            Me.chbNote.Enabled = False
        ElseIf ReportType = ReportType.OutputForConservation Then
            Me.lblManufacturer.AutoSize = True
            Me.lblSerial.Text = Dictionary.GetResource("strWayOfStorage")
            Me.lblLotLocation.Text = Dictionary.GetResource("strTypeOfTransport")
            Me.lblManufacturer.Text = Dictionary.GetResource("strManufacturer")
            Me.lblPrice.Visible = False
            Me.tbPrice.Visible = False
            Me.cmbPrice.Visible = False
            Me.lblProductionDateRangeGlyph.Visible = False
            Me.chbProductionDate.Visible = False
            Me.lblManufacturer.Visible = True
            Me.tbManufacturer.Visible = True
            Me.chbManufacturer.Visible = True
            Me.lblNote.Text = Dictionary.GetResource("strAccompanyingDocument")

            ' The serial row takes the lot row's slot; its label sits 5 units higher and is 26
            ' tall to fit its caption.
            Me.lblSerial.Height = CInt(26F * DpiYRatio)
            Me.lblSerial.Location = New Point(Me.lblSerial.Location.X + 1, Me.lblLot.Location.Y - CInt(5F * DpiYRatio))
            Me.tbSerial.Location = Me.tbLot.Location
            Me.chbSerial.Location = Me.chbLot.Location

            ' Tab order follows the new layout: serial takes the lot's index, and manufacturer and
            ' note get indexes two and one below partner.
            Me.tbSerial.TabIndex = Me.tbLot.TabIndex
            Me.chbSerial.TabIndex = Me.chbLot.TabIndex

            Me.tbManufacturer.TabIndex = Me.tbPartner.TabIndex - 2
            Me.chbManufacturer.TabIndex = Me.chbPartner.TabIndex - 2

            Me.tbNote.TabIndex = Me.tbPartner.TabIndex - 1
            Me.chbNote.TabIndex = Me.chbPartner.TabIndex - 1

            ' The lot label is 30 units below the serial label rather than 24 because the serial
            ' label was raised by 5, which keeps lot text aligned with its textbox.
            Me.lblLot.Location = New Point(Me.lblSerial.Location.X, Me.lblSerial.Location.Y + CInt(30F * DpiYRatio))
            Me.tbLot.Location = New Point(Me.tbSerial.Location.X, Me.tbSerial.Location.Y + CInt(24F * DpiYRatio))
            Me.chbLot.Location = New Point(Me.chbSerial.Location.X, Me.chbSerial.Location.Y + CInt(24F * DpiYRatio))

            Me.lblEndDate.Location = New Point(Me.lblLot.Location.X, Me.lblLot.Location.Y + CInt(24F * DpiYRatio))
            Me.tbEndDateFrom.Location = New Point(Me.tbEndDateFrom.Location.X, Me.tbLot.Location.Y + CInt(24F * DpiYRatio))
            Me.lblEndDateRangeGlyph.Location = New Point(Me.lblEndDateRangeGlyph.Location.X, Me.tbLot.Location.Y + CInt(24F * DpiYRatio))
            Me.tbEndDateTo.Location = New Point(Me.tbEndDateTo.Location.X, Me.tbLot.Location.Y + CInt(24F * DpiYRatio))
            Me.chbEndDate.Location = New Point(Me.chbLot.Location.X, Me.chbLot.Location.Y + CInt(24F * DpiYRatio))

            Me.lblLotLocation.Location = New Point(Me.lblEndDate.Location.X, Me.lblEndDate.Location.Y + CInt(24F * DpiYRatio))
            Me.tbLocation.Location = New Point(Me.tbEndDateFrom.Location.X, Me.tbEndDateFrom.Location.Y + CInt(24F * DpiYRatio))
            Me.chbLocation.Location = New Point(Me.chbEndDate.Location.X, Me.chbEndDate.Location.Y + CInt(24F * DpiYRatio))

            ' Note is placed one row below partner's current position, then partner and every row
            ' beneath it move down two rows. Manufacturer then lands 48 units above partner's new
            ' position, which is partner's old slot. Example at ratio 1 with partner at Y=100:
            ' manufacturer 100, note textbox 124, partner 148.
            Me.lblNote.Location = New Point(Me.lblPartner.Location.X, Me.lblPartner.Location.Y + CInt(30F * DpiYRatio))
            Me.tbNote.Location = New Point(Me.tbPartner.Location.X, Me.tbPartner.Location.Y + CInt(24F * DpiYRatio))
            Me.chbNote.Location = New Point(Me.chbPartner.Location.X, Me.chbPartner.Location.Y + CInt(24F * DpiYRatio))

            ' These 48-unit shifts must run after the note row is positioned, because the note
            ' reads partner's position before it moves.
            Me.lblPartner.Location = New Point(Me.lblPartner.Location.X, Me.lblPartner.Location.Y + CInt(48F * DpiYRatio))
            Me.tbPartner.Location = New Point(Me.tbPartner.Location.X, Me.tbPartner.Location.Y + CInt(48F * DpiYRatio))
            Me.chbPartner.Location = New Point(Me.chbPartner.Location.X, Me.chbPartner.Location.Y + CInt(48F * DpiYRatio))

            Me.lblPartnerGroup.Location = New Point(Me.lblPartnerGroup.Location.X, Me.lblPartnerGroup.Location.Y + CInt(48F * DpiYRatio))
            Me.tbPartnerGroup.Location = New Point(Me.tbPartnerGroup.Location.X, Me.tbPartnerGroup.Location.Y + CInt(48F * DpiYRatio))
            Me.chbPartnerGroup.Location = New Point(Me.chbPartnerGroup.Location.X, Me.chbPartnerGroup.Location.Y + CInt(48F * DpiYRatio))

            Me.lblObject.Location = New Point(Me.lblObject.Location.X, Me.lblObject.Location.Y + CInt(48F * DpiYRatio))
            Me.cmbObject.Location = New Point(Me.cmbObject.Location.X, Me.cmbObject.Location.Y + CInt(48F * DpiYRatio))
            Me.chbObject.Location = New Point(Me.chbObject.Location.X, Me.chbObject.Location.Y + CInt(48F * DpiYRatio))

            Me.lblUser.Location = New Point(Me.lblUser.Location.X, Me.lblUser.Location.Y + CInt(48F * DpiYRatio))
            Me.tbUser.Location = New Point(Me.tbUser.Location.X, Me.tbUser.Location.Y + CInt(48F * DpiYRatio))
            Me.chbUser.Location = New Point(Me.chbUser.Location.X, Me.chbUser.Location.Y + CInt(48F * DpiYRatio))

            Me.lblQtty.Location = New Point(Me.lblQtty.Location.X, Me.lblQtty.Location.Y + CInt(48F * DpiYRatio))
            Me.cmbQtty.Location = New Point(Me.cmbQtty.Location.X, Me.cmbQtty.Location.Y + CInt(48F * DpiYRatio))
            Me.tbQtty.Location = New Point(Me.tbQtty.Location.X, Me.tbQtty.Location.Y + CInt(48F * DpiYRatio))
            Me.chbQtty.Location = New Point(Me.chbQtty.Location.X, Me.chbQtty.Location.Y + CInt(48F * DpiYRatio))

            ' Uses partner's already shifted position, so this must come after the partner moves
            ' above.
            Me.lblManufacturer.Location = New Point(Me.lblPartner.Location.X, Me.lblPartner.Location.Y - CInt(48F * DpiYRatio))
            Me.tbManufacturer.Location = New Point(Me.tbPartner.Location.X, Me.tbPartner.Location.Y - CInt(48F * DpiYRatio))
            Me.chbManufacturer.Location = New Point(Me.chbPartner.Location.X, Me.chbPartner.Location.Y - CInt(48F * DpiYRatio))

            ' The production date row is dropped, so the panel and the form lose exactly one row.
            Me.lblProductionDate.Visible = False
            Me.tbProductionDateFrom.Visible = False
            Me.tbProductionDateTo.Visible = False
            Me.pnlLots.Height -= CInt(24F * DpiYRatio)
            subtractHeight = CInt(24F * DpiYRatio)
            Me.Height -= CInt(24F * DpiYRatio)
            If Dictionary.GetResource("strAccompanyingDocument").Length > 16 Then
                Me.lblNote.Top -= CInt(4F * DpiYRatio)
                Me.lblNote.Size = New Size(CInt(100F * DpiXRatio), CInt(26F * DpiYRatio))
            End If
        ElseIf Not m_Config.Lot Then
            pnlLots.Hide()
            subtractHeight = CInt(120F * DpiYRatio)
            Me.Height -= CInt(120F * DpiYRatio)
        End If
        ' DocumentPosition hides the price row and shortens the form by one row. Anchoring the
        ' lower rows to Top only keeps their Y positions fixed while Height shrinks.
        If ReportType = ReportType.DocumentPosition Then
            Me.lblPrice.Hide()
            Me.cmbPrice.Hide()
            Me.tbPrice.Hide()
            Me.lblPartner.Anchor = AnchorStyles.Top
            Me.tbPartner.Anchor = AnchorStyles.Top
            Me.chbPartner.Anchor = AnchorStyles.Top
            Me.lblPartnerGroup.Anchor = AnchorStyles.Top
            Me.tbPartnerGroup.Anchor = AnchorStyles.Top
            Me.chbPartnerGroup.Anchor = AnchorStyles.Top
            Me.lblObject.Anchor = AnchorStyles.Top
            Me.cmbObject.Anchor = AnchorStyles.Top
            Me.chbObject.Anchor = AnchorStyles.Top
            Me.lblUser.Anchor = AnchorStyles.Top
            Me.tbUser.Anchor = AnchorStyles.Top
            Me.chbUser.Anchor = AnchorStyles.Top

            Me.lblQtty.Anchor = AnchorStyles.Top
            Me.cmbQtty.Anchor = AnchorStyles.Top
            Me.tbQtty.Anchor = AnchorStyles.Top
            Me.chbQtty.Anchor = AnchorStyles.Top
            ' Adds to whatever the lots stage already recorded instead of replacing it.
            subtractHeight += CInt(24F * DpiYRatio)
            Me.Height -= CInt(24F * DpiYRatio)
        End If
        ' These four report types replace the designer's report-type choices with four localized
        ' options in a fixed order.
        If ReportType = ReportType.RecipeRealization Or ReportType = ReportType.InternalDocument Or ReportType = ReportType.GeneralInternalDocument Or ReportType = ReportType.GeneralRecipeRealization Then
            Me.cmbReportType.Items.Clear()
            Me.cmbReportType.Items.Add(Dictionary.GetResource("strStandard"))
            Me.cmbReportType.Items.Add(Dictionary.GetResource("strByRecipes"))
            Me.cmbReportType.Items.Add(Dictionary.GetResource("strProductionOut"))
            Me.cmbReportType.Items.Add(Dictionary.GetResource("strProductionIn"))
        End If
        ' One filter row at the current DPI, used as the unit for every shift in the Select Case.
        Dim rowHeight As Integer = CInt(24F * DpiYRatio)
        Select Case ReportType
            ' Internal documents drop the partner, partner group, object, note and price rows and
            ' show the status row. User and quantity move down one row, while operation and report
            ' type move up one.
            Case ReportType.GeneralInternalDocument, ReportType.InternalDocument
                Me.lblObject.Visible = False
                Me.cmbObject.Visible = False
                Me.chbObject.Visible = False
                Me.lblPartnerGroup.Visible = False
                Me.tbPartnerGroup.Visible = False
                Me.chbPartnerGroup.Visible = False
                Me.lblPartner.Visible = False
                Me.tbPartner.Visible = False
                Me.chbPartner.Visible = False
                Me.lblNote.Visible = False
                Me.tbNote.Visible = False
                Me.chbNote.Visible = False
                Me.lblPrice.Visible = False
                Me.tbPrice.Visible = False
                Me.cmbPrice.Visible = False
                Me.lblState.Visible = True
                Me.cmbStatus.Visible = True
                Me.lblUser.Top += rowHeight
                Me.tbUser.Top += rowHeight
                Me.chbUser.Top += rowHeight
                Me.lblQtty.Top += rowHeight
                Me.cmbQtty.Top += rowHeight
                Me.tbQtty.Top += rowHeight
                Me.chbQtty.Top += rowHeight
                Me.lblOperation.Top -= rowHeight
                Me.ccbOperation.Top -= rowHeight
                Me.chbOperation.Top -= rowHeight
                Me.lblReportType.Top -= rowHeight
                Me.cmbReportType.Top -= rowHeight
                ' For these types the first stage hid the panel only when Lot was off. With Lot
                ' on, the panel is hidden here and 9 rows are removed; with Lot off, 120 units
                ' were already removed, so only 4 more rows go. At ratio 1 that is 216 versus 96
                ' pixels.
                If m_Config.Lot Then
                    Me.pnlLots.Hide()
                    subtractHeight += 9 * rowHeight
                    Me.Height -= 9 * rowHeight
                Else
                    subtractHeight += 4 * rowHeight
                    Me.Height -= 4 * rowHeight
                End If
            ' Removing the partner and partner group rows lets every row below move up one row, so
            ' the form loses one row.
            Case ReportType.SalesByParameters, ReportType.GeneralRecipeRealization, ReportType.RecipeRealization, ReportType.OperationsByParameters
                Me.lblPartner.Visible = False
                Me.tbPartner.Visible = False
                Me.chbPartner.Visible = False
                Me.lblPartnerGroup.Visible = False
                Me.tbPartnerGroup.Visible = False
                Me.chbPartnerGroup.Visible = False
                Me.lblState.Visible = True
                Me.cmbStatus.Visible = True
                Me.lblObject.Top -= rowHeight
                Me.cmbObject.Top -= rowHeight
                Me.chbObject.Top -= rowHeight
                Me.lblUser.Top -= rowHeight
                Me.tbUser.Top -= rowHeight
                Me.chbUser.Top -= rowHeight
                Me.lblQtty.Top -= rowHeight
                Me.cmbQtty.Top -= rowHeight
                Me.tbQtty.Top -= rowHeight
                Me.chbQtty.Top -= rowHeight
                Me.lblPrice.Top -= rowHeight
                Me.cmbPrice.Top -= rowHeight
                Me.tbPrice.Top -= rowHeight
                Me.lblNote.Top -= rowHeight
                Me.tbNote.Top -= rowHeight
                Me.chbNote.Top -= rowHeight
                Me.lblOperation.Top -= rowHeight
                Me.ccbOperation.Top -= rowHeight
                Me.chbOperation.Top -= rowHeight
                Me.lblReportType.Top -= rowHeight
                Me.cmbReportType.Top -= rowHeight
                subtractHeight += rowHeight
                Me.Height -= rowHeight
            ' When Lot is on, no earlier stage touches subtractHeight for these types, so it is 0
            ' before this assignment and ends at 120 scaled units.
            Case ReportType.GeneralRecipeProduction, ReportType.RecipeProduction, ReportType.ArticlesByCounterparts
                If m_Config.Lot Then
                    Me.pnlLots.Hide()
                    subtractHeight = CInt(120F * DpiYRatio)
                    Me.Height -= CInt(120F * DpiYRatio)
                End If
            Case ReportType.PriceLists
                ' Price lists get their layout from ArrangeDocumentsListControls; this stage adds
                ' nothing to subtractHeight.
                ArrangeDocumentsListControls()
        End Select
        ' Shifting Top by half the removed height keeps the form's vertical centre in place.
        ' Example: with 120 pixels removed, Top grows by 60.
        Me.Top += CInt(subtractHeight / 2.0R)
    End Sub
#End Region

End Class
