Imports System.Data

''' <summary>
''' The PQR screen (frmPQR): Find by the criteria typed (twCMS's lists on MelnoDorServices) and the
''' SSN list (frmSSNList, SelectPQROfficer/SelectPQREnlisted on cms), officers and enlisted apart.
''' </summary>
Public Class PQRTests

    ''' <summary>
    ''' Two officers (an O and a W) and two enlisted soldiers in two units, in MelnoDorServices and cms.
    ''' </summary>
    Private Shared Function OpenWithFourSoldiers() As frmPQR
        ' Both outside connection strings are made by swapping the catalog name in the program's
        ' own connection string, so they reach the same scratch server as PERMSIntegrator.
        Dim sMelnoDor As String = sCN().Replace("PERMSIntegrator", "MelnoDorServices")
        Dim sCMS As String = sCN().Replace("PERMSIntegrator", "cms")
        Dim ofrmPQR As New frmPQR

        ' Each unit goes into both databases. MelnoDorServices personnel rows join to
        ' Organizations by key, while cms rows carry the UPC directly.
        For Each sUnit As String In {"W1AA01", "W1AA02"}
            ExecSQL(sMelnoDor, "INSERT INTO Organizations (OrganizationID, OrganizationKey, Name) VALUES (NEWID(), '" & sUnit & "', 'Unit " & sUnit & "')")
            ExecSQL(sCMS, "INSERT INTO tblOrganization (orgstrUPC, orgstrUname) VALUES ('" & sUnit & "', 'Unit " & sUnit & "')")
        Next
        ' Each array holds SSN, name, MPC and unit in that order, and String.Format fills {0} to
        ' {3} from it. The O and W rows are the ones the tests expect as officers, and the E rows
        ' as enlisted.
        For Each asSoldier As String() In {({"111111111", "DOE JOHN", "O", "W1AA01"}), ({"222222222", "ROE JIM", "W", "W1AA02"}),
                                           ({"333333333", "POE ANN", "E", "W1AA01"}), ({"444444444", "ROE JANE", "E", "W1AA02"})}
            ' The INSERT ... SELECT takes the OrganizationID of the unit inserted above. A unit
            ' key with no Organizations row would insert no soldier at all.
            ExecSQL(sMelnoDor, String.Format("INSERT INTO Personnel (PersonnelID, SSN, Name, MPC, IsActive, OrganizationID) SELECT NEWID(), '{0}', '{1}', '{2}', 1, OrganizationID FROM Organizations WHERE OrganizationKey = '{3}'", asSoldier))
            ExecSQL(sCMS, String.Format("INSERT INTO tblSIDPERS (sidstrSSN_SM, sidstrNAME_IND, sidstrMPC, sidstrCURR_UPC) VALUES ('{0}', '{1}', '{2}', '{3}')", asSoldier))
        Next
        ofrmPQR.Show()
        Return ofrmPQR
    End Function

    Private Shared Function Names(ByVal ofrmPQR As frmPQR) As String()
        ' Controls.Find searches nested controls too. Indexing (0) throws if no grdPQR is found,
        ' and the grid's DataSource is read as a DataTable.
        Dim dtSoldiers As DataTable = CType(ofrmPQR.Controls.Find("grdPQR", True)(0), Infragistics.Win.UltraWinGrid.UltraGrid).DataSource
        Return dtSoldiers.Rows.Cast(Of DataRow).Select(Function(oRow) oRow("Name").ToString).ToArray()
    End Function

    <Fact>
    Public Sub FindByUPCOrName_ListsTheMatchingSoldiersOfTheKindChosen()
        Using oServer As New ScratchServer
            Dim ofrmPQR As frmPQR = OpenWithFourSoldiers()

            ' Only the UPC is given and the enlisted box is left unchecked. Of the two soldiers in
            ' W1AA02, only the W officer ROE JIM is listed, so officers are the default kind.
            ofrmPQR.txtUPC.Text = "W1AA02"
            Assert.Empty(TestProgram.Answering(Sub() ofrmPQR.cmdFind.PerformClick()))
            Assert.Equal({"ROE JIM"}, Names(ofrmPQR))

            ofrmPQR.txtUPC.Text = ""
            ' "roe" in lower case matches both ROE JIM and ROE JANE. Checking enlisted narrows the
            ' result to ROE JANE, and the cleared UPC no longer limits it.
            ofrmPQR.txtSoldierName.Text = "roe"
            ofrmPQR.chkPQREnlisted.Checked = True
            Assert.Empty(TestProgram.Answering(Sub() ofrmPQR.cmdFind.PerformClick()))
            Assert.Equal({"ROE JANE"}, Names(ofrmPQR))
            ofrmPQR.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SSNListTypedWithLineFeeds_FindsTheListedSoldiersOfTheKindChosen()
        Using oServer As New ScratchServer
            Dim ofrmPQR As frmPQR = OpenWithFourSoldiers()
            ' The lines end in LF only and the list ends with a trailing LF. Four SSNs still yield
            ' two soldiers, so the trailing empty line adds nobody.
            Dim oType As Action(Of Form) = Sub(oForm)
                                               CType(oForm, frmSSNList).txtList.Text = "111111111" & vbLf & "222222222" & vbLf & "333333333" & vbLf & "444444444" & vbLf
                                               CType(oForm, frmSSNList).btnFind.PerformClick()
                                           End Sub

            ' frmSSNList opens modally and the answer fills and submits it. It is the only window
            ' seen.
            Assert.Equal({"frmSSNList"}, TestProgram.Answering(Sub() ofrmPQR.btnSSNList.PerformClick(), oType))
            Assert.Equal({"DOE JOHN", "ROE JIM"}, Names(ofrmPQR))
            ' The label counts the soldiers found, (2), not the four SSNs typed.
            Assert.Equal("(2)", ofrmPQR.lblListElements.Text)

            ' The same four SSNs with enlisted checked give the other two soldiers.
            ofrmPQR.chkPQREnlisted.Checked = True
            Assert.Equal({"frmSSNList"}, TestProgram.Answering(Sub() ofrmPQR.btnSSNList.PerformClick(), oType))
            Assert.Equal({"POE ANN", "ROE JANE"}, Names(ofrmPQR))
            ofrmPQR.Close()
        End Using
    End Sub

End Class
