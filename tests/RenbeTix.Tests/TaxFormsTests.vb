Imports System.Drawing
Imports System.Reflection
Imports System.Xml
Imports System.Xml.Linq
Imports RenbeTix.TaxForms

''' <summary>
''' The tax forms of 009 draw their pages onto the printer's Graphics, as the report classes of the
''' main program call them: a FormControlType with the surface, offsets and print option, the
''' form's data document, and the page number and body font where the form takes them.
''' </summary>
Public Class TaxFormsTests

  ''' <summary>
  ''' Form class, print method and page number (0 where the method takes none, or where the form
  ''' counts its pages from 0): the first page of every form, and the next page of those that have one.
  ''' </summary>
  Public Shared ReadOnly Property Pages As IEnumerable(Of Object())
    Get
      Return New List(Of Object()) From {
        New Object() {"AL_CR4", "Print", 0},
        New Object() {"AL_CR4A", "Print", 1},
        New Object() {"AL_XmitForm", "Print", 1},
        New Object() {"AZ_UC018", "Print", 0},
        New Object() {"AZ_UC020", "Print", 1},
        New Object() {"CA_DE166", "Print", 1},
        New Object() {"CA_DE6", "Print", 1},
        New Object() {"CA_DE7", "Print", 0},
        New Object() {"CA_DE88ALL", "Print", 0},
        New Object() {"DC_UC30", "Print", 1},
        New Object() {"FL_UCT6", "Print", 1},
        New Object() {"GA_XmitForm", "Print", 1},
        New Object() {"IA_655300", "Print", 1},
        New Object() {"IL_UI340", "Print", 1},
        New Object() {"KY_UI3", "Print", 0},
        New Object() {"KY_UI3", "Print", 1},
        New Object() {"LA_ES4", "Print", 1},
        New Object() {"MA_1700HI", "Print", 0},
        New Object() {"MA_Form1", "Print", 0},
        New Object() {"MA_WR1", "Print", 1},
        New Object() {"MD_OUI15", "Print", 0},
        New Object() {"MD_OUI16", "Print", 1},
        New Object() {"MD_XmitForm", "Print", 1},
        New Object() {"MI_UIA1017", "Print", 1},
        New Object() {"MO_MODES47", "Print", 1},
        New Object() {"NC_NCUI101", "Print", 1},
        New Object() {"NC_XmitForm", "Print", 1},
        New Object() {"NJ_NJ927", "Print", 1},
        New Object() {"NJ_WR30", "Print", 1},
        New Object() {"NY_NYS202", "Print", 1},
        New Object() {"NY_NYS45", "Print", 1},
        New Object() {"OH_JFS66111", "Print", 0},
        New Object() {"OK_OES3", "Print", 1},
        New Object() {"SC_UCE120", "Print", 1},
        New Object() {"TN_LB0456", "Print", 0},
        New Object() {"TN_LB0851", "Print", 0},
        New Object() {"TX_T1W", "Print", 0},
        New Object() {"AL_CR4A", "Print", 2},
        New Object() {"AL_XmitForm", "Print", 2},
        New Object() {"AZ_UC020", "Print", 2},
        New Object() {"CA_DE166", "Print", 2},
        New Object() {"CA_DE6", "Print", 2},
        New Object() {"DC_UC30", "Print", 2},
        New Object() {"GA_XmitForm", "Print", 2},
        New Object() {"IA_655300", "Print", 2},
        New Object() {"IL_UI340", "Print", 2},
        New Object() {"KY_UI3", "Print", 2},
        New Object() {"LA_ES4", "Print", 2},
        New Object() {"MA_WR1", "Print", 2},
        New Object() {"MD_OUI16", "Print", 2},
        New Object() {"MD_XmitForm", "Print", 2},
        New Object() {"MI_UIA1017", "Print", 2},
        New Object() {"MO_MODES47", "Print", 2},
        New Object() {"NC_NCUI101", "Print", 2},
        New Object() {"NJ_NJ927", "Print", 2},
        New Object() {"NJ_WR30", "Print", 2},
        New Object() {"NY_NYS202", "Print", 2},
        New Object() {"NY_NYS45", "Print", 2},
        New Object() {"OK_OES3", "Print", 2},
        New Object() {"SC_UCE120", "Print", 2},
        New Object() {"TN_LB0851", "Print", 2},
        New Object() {"TX_T1W", "Print", 2},
        New Object() {"VA_FC21", "Print", 2},
        New Object() {"VA_VECMM001", "Print", 2},
        New Object() {"WA_EMS5208", "Print", 2},
        New Object() {"US_Form941", "Print_Page1", 0},
        New Object() {"US_Form941", "Print_Page2", 0},
        New Object() {"US_Form941", "Print_ScheduleB", 0},
        New Object() {"US_Form941", "Print_Voucher", 0},
        New Object() {"US_Form944", "Print_Page1", 0},
        New Object() {"US_Form944", "Print_Page2", 0},
        New Object() {"US_Form944", "Print_Voucher", 0},
        New Object() {"VA_FC20", "Print", 0},
        New Object() {"VA_FC21", "Print", 1},
        New Object() {"VA_VECMM001", "Print", 1},
        New Object() {"WA_EMS5208", "Print", 1},
        New Object() {"WA_IIF", "Print", 0}
      }
    End Get
  End Property

  <Theory>
  <MemberData(NameOf(Pages))>
  Public Sub EachFormDrawsItsPageWithData(ByVal as_Form As String, ByVal as_Method As String, ByVal ai_Page As Integer)
    Dim lo_Data As XmlDocument
    If as_Form.StartsWith("US_") Then
      lo_Data = FederalReturn(as_Form.Substring(7))
    Else
      lo_Data = StateReport()
    End If
    Dim ln_Ink As Integer = DrawPage(as_Form, as_Method, ai_Page, FormSupport.PrintOption.FormAndData, lo_Data, True, True)
    Assert.True(ln_Ink > 100, as_Form & "." & as_Method & " left " & ln_Ink & " inked pixels")
  End Sub

  ''' <summary>
  ''' A quarterly state report document in the shape the state report classes of the main program
  ''' build (company identification, signatory, preparer, report period, UI data and adjustments,
  ''' the wage list pages with their employees and totals), with the extra sections the transmittal
  ''' and withholding forms read. Quarter 1 of 2006, three employees on each wage page.
  ''' </summary>
  Friend Shared Function StateReport() As XmlDocument
    Dim lx_Employees As XElement() = {
      Employee("123456789", "Ann", "B", "Archer", "4500.00"),
      Employee("234567890", "Bob", "", "Baker", "3200.50"),
      Employee("345678901", "Cid", "C", "Cole", "7000.00")}
    Dim lx_Company As XElement =
      <Company>
        <Name>Test Company Inc</Name>
        <Account>1234567</Account>
        <UIAccount>1234567</UIAccount>
        <StateAccountNumber>1234567</StateAccountNumber>
        <StateID>123-4567-8</StateID>
        <FEIN>987654321</FEIN>
        <Address>100 Main Street</Address>
        <City>Springfield</City>
        <State>CA</State>
        <PostalCode>90001</PostalCode>
        <EmCount>3</EmCount>
        <Employees>3</Employees>
        <NumberOfEmployees>3</NumberOfEmployees>
        <Gross>14700.50</Gross>
        <Wages>14700.50</Wages>
        <TotalWages>14700.50</TotalWages>
        <TaxableWages>14700.50</TaxableWages>
        <SubjectWages>14700.50</SubjectWages>
        <PITWages>14700.50</PITWages>
        <PITWithheld>700.00</PITWithheld>
        <Records>3</Records>
      </Company>
    Dim lx_Page1 As XElement =
      <Page1>
        <%= lx_Employees %>
        <UIWages>14700.50</UIWages>
        <UITaxableWages>14700.50</UITaxableWages>
        <WHWages>14700.50</WHWages>
        <WHTax>700.00</WHTax>
        <EmployeeCount>3</EmployeeCount>
        <%= lx_Company %>
        <NRecord><%= lx_Company.Elements() %></NRecord>
        <Firm><%= lx_Company.Elements() %></Firm>
      </Page1>
    Dim lx_Page0 As New XElement(lx_Page1) With {.Name = "Page0"}
    Dim lx_Page2 As New XElement(lx_Page1) With {.Name = "Page2"}
    Dim lx_Doc As XElement =
      <Form>
        <Title>State report</Title>
        <CompanyIdentification>
          <Company>Test Company Inc</Company>
          <DoingBusinessAs>Test Trade Name</DoingBusinessAs>
          <Street1>100 Main Street</Street1>
          <Street2>Suite 5</Street2>
          <City>Springfield</City>
          <State>CA</State>
          <PostalCode>90001</PostalCode>
          <FEIN>987654321</FEIN>
          <StateAccountUI>1234567</StateAccountUI>
          <StateAccountWH>7654321</StateAccountWH>
          <SynCode>000000</SynCode>
          <AccountID>1234567</AccountID>
          <TypeOfOrganization>Corporation</TypeOfOrganization>
        </CompanyIdentification>
        <Contact><Name>Cora Contact</Name><Telephone>5551234567</Telephone><Fax>5551234568</Fax><Mobile></Mobile><Email>cora@example.com</Email></Contact>
        <Signatory><Name>Sam Signer</Name><Title>President</Title><Telephone>5551234567</Telephone><FAX>5551234568</FAX><SSAN>111223333</SSAN></Signatory>
        <Preparer><Name>Pat Preparer</Name><Title>CPA</Title><Firm>Preparer Firm</Firm><Street1>1 Elm St</Street1><Street2></Street2><City>Springfield</City><State>CA</State><PostalCode>90002</PostalCode><Telephone>5559876543</Telephone><Fax></Fax><FEIN>112233445</FEIN><SSAN>222334444</SSAN><SelfEmployed>0</SelfEmployed></Preparer>
        <Service><Name>Payroll Service</Name><FEIN>556677889</FEIN></Service>
        <Submitter><Name>Sub Mitter</Name><FEIN>987654321</FEIN><PIN>1234</PIN><Location>Room 1</Location><Delivery>100 Main Street</Delivery><City>Springfield</City><State>CA</State><PostalCode>90001</PostalCode><Contact>Cora Contact</Contact><Telephone>5551234567</Telephone><Extension>12</Extension><Email>cora@example.com</Email></Submitter>
        <ReportPeriod>
          <Year>2006</Year><Quarter>1</Quarter><StartDate>2006-01-01</StartDate><EndDate>2006-03-31</EndDate>
          <DueDate>2006-04-30</DueDate><DelinquentDate>2006-05-01</DelinquentDate>
          <Percent10Date>2006-05-31</Percent10Date><Percent20Date>2006-06-30</Percent20Date>
        </ReportPeriod>
        <Year>2006</Year>
        <Quarter>1</Quarter>
        <PayDate>2006-03-31</PayDate>
        <DepositSchedule>Monthly</DepositSchedule>
        <IsMagMedia>False</IsMagMedia>
        <MagMediaValid>False</MagMediaValid>
        <UI>100.00</UI><ETT>10.00</ETT><DI>50.00</DI><PIT>700.00</PIT><Total>860.00</Total>
        <Interest>0.00</Interest><Penalty>0.00</Penalty>
        <PreparerTelephone>5559876543</PreparerTelephone>
        <StateAccountUI>1234567</StateAccountUI><StateAccountWH>7654321</StateAccountWH>
        <FEIN>987654321</FEIN><DoingBusinessAs>Test Trade Name</DoingBusinessAs>
        <UIData>
          <Rate>2.70</Rate><Wagebase>7000.00</Wagebase><SubjectWages>14700.50</SubjectWages><ExcessWages>0.00</ExcessWages>
          <TaxableWages>14700.50</TaxableWages><TaxDue>396.91</TaxDue>
          <ESARate>0.06</ESARate><ESATaxDue>8.82</ESATaxDue><JobTrainingTax>1.47</JobTrainingTax>
          <AARate>0.20</AARate><AATaxDue>29.40</AATaxDue><SCUFTaxDue>11.76</SCUFTaxDue>
          <ReserveRate>1.00</ReserveRate><ReserveAmount>147.01</ReserveAmount><SurchargeRate>0.10</SurchargeRate><SurchargeAmount>14.70</SurchargeAmount>
          <WTFRate>0.075</WTFRate><WTFTaxDue>11.03</WTFTaxDue>
          <DITaxableWages>14700.50</DITaxableWages><CombinedRate>3.00</CombinedRate><CombinedTaxDue>441.02</CombinedTaxDue><DIRate>0.50</DIRate><DITaxDue>73.50</DITaxDue>
          <CARate>0.06</CARate><CATaxDue>8.82</CATaxDue>
          <InvestmentFeeRate>0.02</InvestmentFeeRate><InvestmentFeeTaxDue>2.94</InvestmentFeeTaxDue>
          <JobSkillsFeeRate>0.01</JobSkillsFeeRate><JobSkillsFeeTaxDue>1.47</JobSkillsFeeTaxDue><JSFInterest>0.00</JSFInterest>
          <EAFRate>0.03</EAFRate><EAFTaxDue>4.41</EAFTaxDue><SubTotal>401.32</SubTotal>
          <Interest>0.00</Interest><Penalty>0.00</Penalty><Credit>0.00</Credit><Remittance>401.32</Remittance>
          <Adjustment>0.00</Adjustment><AmountDue>401.32</AmountDue><AmountPaid>0.00</AmountPaid><Assessment>0.00</Assessment>
          <CreditDue>0.00</CreditDue><DebitCredit>0.00</DebitCredit><DebitOrCredit>Debit</DebitOrCredit><Disk>False</Disk>
          <Outstanding>0.00</Outstanding><PayThisAmount>401.32</PayThisAmount><PaymentDue>401.32</PaymentDue>
          <Total>401.32</Total><TotalDue>401.32</TotalDue>
        </UIData>
        <UIAdjustments>
          <Credit>0.00</Credit><NetTax>396.91</NetTax><Interest>0.00</Interest><Penalty>0.00</Penalty><AmountDue>396.91</AmountDue>
          <Underpayment>0.00</Underpayment><Overpayment>0.00</Overpayment><PriorAmount>0.00</PriorAmount><Balance>0.00</Balance>
          <Interest0>0.00</Interest0><Penalty0>0.00</Penalty0><Penalty1>0.00</Penalty1>
          <DisabiltyPlan>S</DisabiltyPlan><PrivatePlanWorkers>0</PrivatePlanWorkers><OverpaymentOption>Refund</OverpaymentOption>
          <Forfeiture>0.00</Forfeiture><Adjustment>0.00</Adjustment><Enclosed>396.91</Enclosed>
          <OfficerExemptAmount>0.00</OfficerExemptAmount><NumberOfExemptOfficers>0</NumberOfExemptOfficers>
          <LatePaymentPenalty>0.00</LatePaymentPenalty><LateReportPenalty>0.00</LateReportPenalty><PriorBalance>0.00</PriorBalance>
          <AmountRemitted>396.91</AmountRemitted><MaxDeferral>0.00</MaxDeferral><PreviousDeferral>0.00</PreviousDeferral><SubTotalH>0.00</SubTotalH>
        </UIAdjustments>
        <WHData><Month1>233.33</Month1><Month2>233.33</Month2><Month3>233.34</Month3><Total>700.00</Total></WHData>
        <Options>
          <MagMedia>0</MagMedia><SelfInsured>0</SelfInsured><NoPayroll>0</NoPayroll><Final>0</Final><FinalDate>2006-03-31</FinalDate>
          <ExemptReligious>0</ExemptReligious><ExemptStockHolder>0</ExemptStockHolder><ExemptSickPay>0</ExemptSickPay><VoluntaryDI>0</VoluntaryDI>
          <Sold>0</Sold><Seasonal>N</Seasonal><Amended>N</Amended><Underpaid>0.00</Underpaid><UIRefund>0</UIRefund><WTRefund>0</WTRefund>
        </Options>
        <Organization><Type>Corporation</Type><Other></Other></Organization>
        <OtherData><FilingByDiskette>False</FilingByDiskette><Worksite>01</Worksite><ExceedsRegular>0.00</ExceedsRegular><EmployeeChangeReasons>000000</EmployeeChangeReasons></OtherData>
        <AdditionalData><PlantCode>01</PlantCode><EstablishDate>2006-01-01</EstablishDate><AccomplishDate>2006-03-31</AccomplishDate></AdditionalData>
        <Adjustments><FutureEmployees>No</FutureEmployees></Adjustments>
        <Setup>
          <Year>2006</Year><Quarter>1</Quarter><YearAndQuarter>20061</YearAndQuarter><EndingDate>2006-03-31</EndingDate>
          <Account>1234567</Account><Test>0</Test><Media>CD</Media><Computer>PC</Computer><OperatingSystem>Windows</OperatingSystem>
          <EmployerCount>1</EmployerCount><EmployeeCount>3</EmployeeCount><FirmCount>1</FirmCount><TotalWages>14700.50</TotalWages>
          <TotalPages>1</TotalPages><Inventory>1</Inventory><InventoryNumber>1</InventoryNumber><RemitterNumber>12345</RemitterNumber><Corrected>0</Corrected>
        </Setup>
        <Media><Type>CD</Type><Test>0</Test></Media>
        <Summary><TotalEmployers>1</TotalEmployers><TotalRecords>3</TotalRecords></Summary>
        <AccountNumbers><Number>1234567</Number></AccountNumbers>
        <Data>
          <Deposits>0.00</Deposits><ETTAmount>14.70</ETTAmount><ETTRate>0.10</ETTRate><PITAmount>700.00</PITAmount>
          <SDIAmount>117.60</SDIAmount><SDIRate>0.80</SDIRate><SDITaxableWages>14700.50</SDITaxableWages><SDIWagebase>79418.00</SDIWagebase>
          <SubTotal>1229.21</SubTotal><TotalDue>1229.21</TotalDue><UIAmount>396.91</UIAmount><UIRate>2.70</UIRate>
          <UISubjectWages>14700.50</UISubjectWages><UITaxableWages>14700.50</UITaxableWages><UIWagebase>7000.00</UIWagebase>
        </Data>
        <HIData><Rate>0.12</Rate><SubjectWages>14700.50</SubjectWages><ExcessWages>0.00</ExcessWages><TaxableWages>14700.50</TaxableWages><TaxDue>17.64</TaxDue><Credit>0.00</Credit><Payment>17.64</Payment></HIData>
        <IIFData><TotalPremium>120.00</TotalPremium><PreviousBalance>0.00</PreviousBalance><Interest>0.00</Interest><Penalty>0.00</Penalty><GrandTotal>120.00</GrandTotal><AmountDue>120.00</AmountDue></IIFData>
        <ReportItems><Item><Class>4904</Class><SubClass>00</SubClass><NatureOfWork>Clerical</NatureOfWork><GrossPayroll>14700.50</GrossPayroll><Hours>1500</Hours><Rate>0.08</Rate><Premium>120.00</Premium></Item></ReportItems>
        <NJ927><TotalLiability>700.00</TotalLiability><TotalDeposits>700.00</TotalDeposits><Balance>0.00</Balance><Overpayment>0.00</Overpayment></NJ927>
        <TopPage>
          <UISubjectWages>14700.50</UISubjectWages><UIExcessWages>0.00</UIExcessWages><UITotalRemuneration>14700.50</UITotalRemuneration><UIRate>2.70</UIRate>
          <UISubTotal>396.91</UISubTotal><UIPreviousOverpayment>0.00</UIPreviousOverpayment><UITotal>396.91</UITotal><UIOverPayment>0.00</UIOverPayment>
          <UIAmountDue>396.91</UIAmountDue><RSFAmountDue>11.76</RSFAmountDue><WHStateTax>600.00</WHStateTax><WHCityTax>100.00</WHCityTax>
          <WHYonkersTax>0.00</WHYonkersTax><WHTotalTax>700.00</WHTotalTax><WHDeposits>700.00</WHDeposits><WHTotalDeposits>700.00</WHTotalDeposits>
          <WHCredit>0.00</WHCredit><WHOverpaid>0.00</WHOverpaid><WHAmountDue>0.00</WHAmountDue><TotalPaymentDue>408.67</TotalPaymentDue>
        </TopPage>
        <NumberOfEmployees><Month1>3</Month1><Month2>3</Month2><Month3>3</Month3><Total>9</Total></NumberOfEmployees>
        <Company1><%= lx_Company.Elements() %></Company1>
        <Company2><%= lx_Company.Elements() %></Company2>
        <UIWageList>
          <%= lx_Page0 %>
          <%= lx_Page1 %>
          <%= lx_Page2 %>
          <GrandTotals><Pages>2</Pages><UIWages>29401.00</UIWages><UITaxableWages>29401.00</UITaxableWages><EmployeeCount>6</EmployeeCount><WHWages>29401.00</WHWages><WHTax>1400.00</WHTax></GrandTotals>
          <NumberOfEmployees><Month1>3</Month1><Month2>3</Month2><Month3>3</Month3></NumberOfEmployees>
        </UIWageList>
        <Totals><Pages>2</Pages></Totals>
      </Form>
    Dim lo_Doc As New XmlDocument()
    lo_Doc.LoadXml(lx_Doc.ToString())
    Return lo_Doc
  End Function

  Private Shared Function Employee(ByVal as_SSAN As String, ByVal as_First As String, ByVal as_Middle As String, ByVal as_Last As String, ByVal as_Wages As String) As XElement
    Return <Employee>
             <SSAN><%= as_SSAN %></SSAN>
             <FirstName><%= as_First %></FirstName>
             <MiddleName><%= as_Middle %></MiddleName>
             <LastName><%= as_Last %></LastName>
             <Suffix></Suffix>
             <Name><%= as_First & " " & as_Last %></Name>
             <Switches>0000</Switches>
             <UIWages><%= as_Wages %></UIWages>
             <UITaxableWages><%= as_Wages %></UITaxableWages>
             <WHWages><%= as_Wages %></WHWages>
             <WHTax>100.00</WHTax>
             <Weeks>13</Weeks>
             <Hours>520</Hours>
           </Employee>
  End Function

  ''' <summary>
  ''' The ReturnData document of the federal returns, as the 941 and 944 report classes build it:
  ''' the return header (business, preparer, signer, designee) and the lines of the return. For the
  ''' 941 a semiweekly depositor of the first quarter with its Schedule B.
  ''' </summary>
  Friend Shared Function FederalReturn(ByVal as_Form As String) As XmlDocument
    Dim lx_Lines As XElement
    If as_Form = "941" Then
      lx_Lines =
        <IRS941 documentId="2RetDID">
          <DepositStateCode>CA</DepositStateCode>
          <NumberOfEmployees>3</NumberOfEmployees>
          <TotalWages>+14700.50</TotalWages>
          <TotalIncomeTaxWithheld>+1500.00</TotalIncomeTaxWithheld>
          <TaxableSocialSecurityWages>+14700.50</TaxableSocialSecurityWages>
          <TaxOnSocialSecurityWages>+1822.86</TaxOnSocialSecurityWages>
          <TaxableSocialSecurityTips>+0.00</TaxableSocialSecurityTips>
          <TaxOnSocialSecurityTips>+0.00</TaxOnSocialSecurityTips>
          <TaxableMedicareWagesTips>+14700.50</TaxableMedicareWagesTips>
          <TaxOnMedicareWagesTips>+426.31</TaxOnMedicareWagesTips>
          <TotalSocialSecurityMedTaxes>+2249.17</TotalSocialSecurityMedTaxes>
          <TotalTaxesBeforeAdjustmentsAmt>+3749.17</TotalTaxesBeforeAdjustmentsAmt>
          <FractionsOfCentsAdjustment>+0.02</FractionsOfCentsAdjustment>
          <WithheldIncomeTaxAdjustment>-10.00</WithheldIncomeTaxAdjustment>
          <TotalAdjustmentsAmount>-9.98</TotalAdjustmentsAmount>
          <TotalTax>+3739.19</TotalTax>
          <AdvanceEarnedIncomeCreditPymts>-0.00</AdvanceEarnedIncomeCreditPymts>
          <NetTaxes>+3739.19</NetTaxes>
          <TotalDepositsOverpaymentForQtr>+3000.00</TotalDepositsOverpaymentForQtr>
          <BalanceDue>+739.19</BalanceDue>
          <SemiweeklyScheduleDepositor>X</SemiweeklyScheduleDepositor>
        </IRS941>
    Else
      lx_Lines =
        <IRS944 documentId="2RetDID">
          <DepositStateCode>CA</DepositStateCode>
          <TotalWages>+14700.50</TotalWages>
          <TotalIncomeTaxWithheld>+1500.00</TotalIncomeTaxWithheld>
          <TaxableSocialSecurityWages>+14700.50</TaxableSocialSecurityWages>
          <TaxOnSocialSecurityWages>+1822.86</TaxOnSocialSecurityWages>
          <TaxableSocialSecurityTips>+0.00</TaxableSocialSecurityTips>
          <TaxOnSocialSecurityTips>+0.00</TaxOnSocialSecurityTips>
          <TaxableMedicareWagesTips>+14700.50</TaxableMedicareWagesTips>
          <TaxOnMedicareWagesTips>+426.31</TaxOnMedicareWagesTips>
          <TotalSocialSecurityMedTaxes>+2249.17</TotalSocialSecurityMedTaxes>
          <TotalTaxesBeforeAdjustmentsAmt>+3749.17</TotalTaxesBeforeAdjustmentsAmt>
          <FractionsOfCentsAdjustment>+0.02</FractionsOfCentsAdjustment>
          <TotalAdjustmentsAmount>+0.02</TotalAdjustmentsAmount>
          <TotalTax>+3749.19</TotalTax>
          <AdvanceEarnedIncomeCreditPymts>-0.00</AdvanceEarnedIncomeCreditPymts>
          <NetTaxes>+3749.19</NetTaxes>
          <TotalDepositsForYear>+3000.00</TotalDepositsForYear>
          <BalanceDue>+749.19</BalanceDue>
          <Month1Liability>+312.43</Month1Liability><Month2Liability>+312.43</Month2Liability><Month3Liability>+312.43</Month3Liability>
          <Month4Liability>+312.43</Month4Liability><Month5Liability>+312.43</Month5Liability><Month6Liability>+312.43</Month6Liability>
          <Month7Liability>+312.43</Month7Liability><Month8Liability>+312.43</Month8Liability><Month9Liability>+312.43</Month9Liability>
          <Month10Liability>+312.43</Month10Liability><Month11Liability>+312.43</Month11Liability><Month12Liability>+312.46</Month12Liability>
          <TotalAnnualLiability>+3749.19</TotalAnnualLiability>
        </IRS944>
    End If
    Dim lx_Doc As XElement =
      <ReturnData>
        <ContentLocation>999999RetData20020617T093101</ContentLocation>
        <ReturnHeader94x documentId="1RetDID">
          <ElectronicPostmark>2006-04-10T10:00:00</ElectronicPostmark>
          <TaxPeriodEndDate><%= If(as_Form = "941", "2006-03-31", "2006-12-31") %></TaxPeriodEndDate>
          <PreparerFirm><EIN>112233445</EIN><BusinessName1>Preparer Firm</BusinessName1><Address1>1 Elm St</Address1><Address2></Address2><City>Springfield</City><State>CA</State><ZIPCode>90002</ZIPCode></PreparerFirm>
          <ReturnType><%= as_Form %></ReturnType>
          <Business><EIN>987654321</EIN><BusinessName1>Test Company Inc</BusinessName1><BusinessName2></BusinessName2><Address1>100 Main Street</Address1><Address2>Suite 5</Address2><City>Springfield</City><State>CA</State><ZIPCode>90001</ZIPCode></Business>
          <Preparer><Name>Pat Preparer</Name><SSN>222334444</SSN><Phone>5559876543</Phone><SelfEmployed>X</SelfEmployed></Preparer>
          <ReturnSigner><Name>Sam Signer</Name><Title>President</Title><Phone>5551234567</Phone><Signature>0123456789</Signature><DateSigned>2006-04-10</DateSigned></ReturnSigner>
          <ThirdPartyAuthorization><AuthorizeThirdParty>X</AuthorizeThirdParty><DesigneeName>Dee Signee</DesigneeName><DesigneePhone>5550001111</DesigneePhone><DPIN>12345</DPIN></ThirdPartyAuthorization>
        </ReturnHeader94x>
        <%= lx_Lines %>
        <IRS941ScheduleB documentId="3RetDID">
          <Month1Liabilities><LiabilityAmount liabilityDay="13">+1200.00</LiabilityAmount><LiabilityAmount liabilityDay="27">+50.00</LiabilityAmount></Month1Liabilities>
          <TotalMonth1Liability>+1250.00</TotalMonth1Liability>
          <Month2Liabilities><LiabilityAmount liabilityDay="17">+1244.60</LiabilityAmount></Month2Liabilities>
          <TotalMonth2Liability>+1244.60</TotalMonth2Liability>
          <Month3Liabilities><LiabilityAmount liabilityDay="31">+1244.59</LiabilityAmount></Month3Liabilities>
          <TotalMonth3Liability>+1244.59</TotalMonth3Liability>
          <TotalQuarterLiability>+3739.19</TotalQuarterLiability>
        </IRS941ScheduleB>
      </ReturnData>
    Dim lo_Doc As New XmlDocument()
    lo_Doc.LoadXml(lx_Doc.ToString())
    Return lo_Doc
  End Function

  ''' <summary>
  ''' The blank 941 pages, as the technical-support window prints them, need no return data.
  ''' </summary>
  <Theory>
  <InlineData("Print_Page1")>
  <InlineData("Print_Page2")>
  <InlineData("Print_ScheduleB")>
  <InlineData("Print_Voucher")>
  Public Sub Form941BlankPagesNeedNoData(ByVal as_Method As String)
    Assert.True(DrawPage("US_Form941", as_Method, 0, FormSupport.PrintOption.FormOnly, New XmlDocument()) > 2000)
  End Sub

  ''' <summary>
  ''' Schedule B puts each day's liability in the cell of that day of that month, and leaves the
  ''' other days empty.
  ''' </summary>
  <Fact>
  Public Sub Form941ScheduleBPutsEachLiabilityInItsDayCell()
    Using lo_Page As Bitmap = RenderPage("US_Form941", "Print_ScheduleB", 0, FormSupport.PrintOption.DataOnly, FederalReturn("941"))
      Assert.True(CountInk(lo_Page, DayCell(1, 13)) > 0, "month 1, day 13")
      Assert.True(CountInk(lo_Page, DayCell(2, 17)) > 0, "month 2, day 17")
      Assert.True(CountInk(lo_Page, DayCell(3, 31)) > 0, "month 3, day 31")
      Assert.Equal(0, CountInk(lo_Page, DayCell(1, 17)))
      Assert.Equal(0, CountInk(lo_Page, DayCell(2, 16)))
      Assert.Equal(0, CountInk(lo_Page, DayCell(2, 25)))
    End Using
  End Sub

  ''' <summary>
  ''' Line 15 of page 2 marks the semiweekly box for a semiweekly depositor; otherwise the box for
  ''' net taxes under 2,500, or the monthly box with the liability of each month.
  ''' </summary>
  <Fact>
  Public Sub Form941Line15FollowsTheDepositSchedule()
    Dim lo_Semiweekly As New Rectangle(146, 369, 14, 18)
    Dim lo_Under2500 As New Rectangle(146, 189, 14, 18)
    Dim lo_Monthly As New Rectangle(146, 214, 14, 18)
    Dim lo_Month1 As New Rectangle(420, 253, 150, 20)

    Dim lo_Data As XmlDocument = FederalReturn("941")
    Using lo_Page As Bitmap = RenderPage("US_Form941", "Print_Page2", 0, FormSupport.PrintOption.DataOnly, lo_Data)
      Assert.True(CountInk(lo_Page, lo_Semiweekly) > 0)
      Assert.Equal(0, CountInk(lo_Page, lo_Monthly))
      Assert.Equal(0, CountInk(lo_Page, lo_Month1))
    End Using

    Dim lo_Lines As XmlNode = lo_Data.SelectSingleNode("//IRS941")
    lo_Lines.RemoveChild(lo_Lines.SelectSingleNode("SemiweeklyScheduleDepositor"))
    For Each ls_Name As String In {"MonthlyScheduleDepositor", "Month1Liability", "Month2Liability", "Month3Liability", "TotalQuarterLiability"}
      lo_Lines.AppendChild(lo_Data.CreateElement(ls_Name)).InnerText = If(ls_Name.StartsWith("Monthly"), "X", "+1246.40")
    Next
    Using lo_Page As Bitmap = RenderPage("US_Form941", "Print_Page2", 0, FormSupport.PrintOption.DataOnly, lo_Data)
      Assert.True(CountInk(lo_Page, lo_Monthly) > 0)
      Assert.True(CountInk(lo_Page, lo_Month1) > 0)
      Assert.Equal(0, CountInk(lo_Page, lo_Semiweekly))
    End Using

    lo_Lines.SelectSingleNode("NetTaxes").InnerText = "+2499.99"
    Using lo_Page As Bitmap = RenderPage("US_Form941", "Print_Page2", 0, FormSupport.PrintOption.DataOnly, lo_Data)
      Assert.True(CountInk(lo_Page, lo_Under2500) > 0)
      Assert.Equal(0, CountInk(lo_Page, lo_Monthly))
      Assert.Equal(0, CountInk(lo_Page, lo_Month1))
    End Using
  End Sub

  ''' <summary>The quarter of the period's end date is the one marked on page 1.</summary>
  <Fact>
  Public Sub Form941MarksTheQuarterOfThePeriodEnd()
    Dim lo_Data As XmlDocument = FederalReturn("941")
    lo_Data.SelectSingleNode("//ReturnHeader94x/TaxPeriodEndDate").InnerText = "2006-09-30"
    Using lo_Page As Bitmap = RenderPage("US_Form941", "Print_Page1", 0, FormSupport.PrintOption.DataWithLabel, lo_Data)
      Assert.True(CountInk(lo_Page, QuarterBox(3)) > 0)
      Assert.Equal(0, CountInk(lo_Page, QuarterBox(1)))
      Assert.Equal(0, CountInk(lo_Page, QuarterBox(4)))
    End Using
  End Sub

  ''' <summary>
  ''' Under a culture with a decimal comma the report classes write the amounts with
  ''' Format(value, "0.00"), as "4500,00"; the forms still draw them split into dollars and cents.
  ''' </summary>
  <Theory>
  <InlineData("AZ_UC018", 0)>
  <InlineData("AZ_UC020", 1)>
  <InlineData("IA_655300", 1)>
  <InlineData("IA_655300", 2)>
  Public Sub FormsDrawAmountsUnderADecimalCommaCulture(ByVal as_Form As String, ByVal ai_Page As Integer)
    Dim lo_Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
    Try
      Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
      Dim lo_Data As XmlDocument = StateReport()
      For Each lo_Node As XmlNode In lo_Data.SelectNodes("//*[not(*)]")
        If System.Text.RegularExpressions.Regex.IsMatch(lo_Node.InnerText, "^\d+\.\d+$") Then
          lo_Node.InnerText = Format(Decimal.Parse(lo_Node.InnerText, Globalization.CultureInfo.InvariantCulture), "0.00")
        End If
      Next
      Assert.True(DrawPage(as_Form, "Print", ai_Page, FormSupport.PrintOption.FormAndData, lo_Data) > 100)
    Finally
      Threading.Thread.CurrentThread.CurrentCulture = lo_Culture
    End Try
  End Sub

  ''' <summary>
  ''' The shaded title band of the first section of the Alabama transmittal lies inside the inner
  ''' frame, whose top line and left edge stay black over it.
  ''' </summary>
  <Fact>
  Public Sub ALXmitFormInnerFrameShowsOverTheTitleBand()
    Using lo_Page As Bitmap = RenderPage("AL_XmitForm", "Print", 1, FormSupport.PrintOption.FormOnly, New XmlDocument())
      Assert.True(lo_Page.GetPixel(400, 153).R < 100, "top line " & lo_Page.GetPixel(400, 153).ToString())
      Assert.True(lo_Page.GetPixel(58, 165).R < 100, "left edge " & lo_Page.GetPixel(58, 165).ToString())
    End Using
  End Sub

  ''' <summary>
  ''' The back page of the Kentucky report printed as a blank form draws the form alone, so it
  ''' needs no data and carries none of the report's totals, title or telephone.
  ''' </summary>
  <Fact>
  Public Sub KYUI3BackPageOnABlankFormDrawsNoData()
    Dim ln_Blank As Integer = DrawPage("KY_UI3", "Print", 1, FormSupport.PrintOption.FormOnly, New XmlDocument())
    Assert.Equal(ln_Blank, DrawPage("KY_UI3", "Print", 1, FormSupport.PrintOption.FormOnly, StateReport()))
  End Sub

  ''' <summary>
  ''' The Tennessee report of a valid magnetic-media filing printed as data alone draws the
  ''' company's total wages on its first page.
  ''' </summary>
  <Fact>
  Public Sub TNLB0851MagneticMediaDataOnlyDrawsTheCompanyTotal()
    Dim lo_Data As XmlDocument = StateReport()
    lo_Data.SelectSingleNode("//IsMagMedia").InnerText = "True"
    lo_Data.SelectSingleNode("//MagMediaValid").InnerText = "True"
    Using lo_Page As Bitmap = RenderPage("TN_LB0851", "Print", 0, FormSupport.PrintOption.DataOnly, lo_Data)
      ' The total wages at (507, 540) with both offsets at zero.
      Assert.True(CountInk(lo_Page, New Rectangle(505, 538, 100, 20)) > 0)
    End Using
  End Sub

  ''' <summary>
  ''' Forms 941 and 944 draw the amounts of a return written under a decimal-comma culture (the
  ''' report classes write them with Format in the current culture) as they draw them under ".".
  ''' </summary>
  <Theory>
  <InlineData("US_Form941")>
  <InlineData("US_Form944")>
  Public Sub FederalFormsDrawAmountsUnderADecimalCommaCulture(ByVal as_Form As String)
    Dim ln_Ink As Integer = DrawPage(as_Form, "Print_Page1", 0, FormSupport.PrintOption.DataOnly, FederalReturn(as_Form.Substring(7)))
    Dim lo_Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
    Try
      Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
      Dim lo_Data As XmlDocument = FederalReturn(as_Form.Substring(7))
      For Each lo_Node As XmlNode In lo_Data.SelectNodes("//*[not(*)]")
        If System.Text.RegularExpressions.Regex.IsMatch(lo_Node.InnerText, "^[+-]?\d+\.\d+$") Then
          lo_Node.InnerText = lo_Node.InnerText.Replace(".", ",")
        End If
      Next
      Assert.Equal(ln_Ink, DrawPage(as_Form, "Print_Page1", 0, FormSupport.PrintOption.DataOnly, lo_Data))
    Finally
      Threading.Thread.CurrentThread.CurrentCulture = lo_Culture
    End Try
  End Sub

  ' Schedule B's amount field of a day: months 235 apart from Y 290, four columns of eight days
  ' 155 apart from X 80, rows 27 apart; the data is drawn 2 left and 17 up from the offsets.
  Private Shared Function DayCell(ByVal ai_Month As Integer, ByVal ai_Day As Integer) As Rectangle
    Return New Rectangle(-2 + 80 + ((ai_Day - 1) \ 8) * 155 + 20, -17 + 290 + (ai_Month - 1) * 235 + ((ai_Day - 1) Mod 8) * 27 + 2, 125, 22)
  End Function

  ' Page 1's check box of a quarter, 25 apart from Y 140 at X 640.
  Private Shared Function QuarterBox(ByVal ai_Quarter As Integer) As Rectangle
    Return New Rectangle(636, 119 + (ai_Quarter - 1) * 25, 16, 18)
  End Function

  ''' <summary>
  ''' Draws one page onto a white letter-size bitmap at 100 pixels an inch, the printer's units,
  ''' and returns the number of pixels that are no longer white.
  ''' </summary>
  Friend Shared Function DrawPage(ByVal as_Form As String, ByVal as_Method As String, ByVal ai_Page As Integer,
                                  ByVal ae_Option As FormSupport.PrintOption, ByVal ao_Data As XmlDocument,
                                  Optional ByVal ab_Option1 As Boolean = False, Optional ByVal ab_Option2 As Boolean = False) As Integer
    Using lo_Bitmap As Bitmap = RenderPage(as_Form, as_Method, ai_Page, ae_Option, ao_Data, ab_Option1, ab_Option2)
      Return CountInk(lo_Bitmap, New Rectangle(0, 0, lo_Bitmap.Width, lo_Bitmap.Height))
    End Using
  End Function

  ''' <summary>
  ''' Calls the form's print method as the report classes do, on the Graphics of a white bitmap
  ''' of 850 by 1100 pixels with both offsets at zero.
  ''' </summary>
  Friend Shared Function RenderPage(ByVal as_Form As String, ByVal as_Method As String, ByVal ai_Page As Integer,
                                    ByVal ae_Option As FormSupport.PrintOption, ByVal ao_Data As XmlDocument,
                                    Optional ByVal ab_Option1 As Boolean = False, Optional ByVal ab_Option2 As Boolean = False) As Bitmap
    Dim lo_Type As Type = GetType(FormSupport).Assembly.GetType("RenbeTix.TaxForms." & as_Form, True)
    Dim lo_Method As MethodInfo = lo_Type.GetMethod(as_Method, BindingFlags.Public Or BindingFlags.Static)
    Dim lo_Font As New Font("Courier New", 10, FontStyle.Regular)
    Dim lo_Bitmap As New Bitmap(850, 1100)
    Using lo_Graphics As Graphics = Graphics.FromImage(lo_Bitmap)
      lo_Graphics.Clear(Color.White)
      Dim lu_Control As New FormSupport.FormControlType
      lu_Control.Surface = lo_Graphics
      lu_Control.DataFont = lo_Font
      lu_Control.FormOffset = New Point(0, 0)
      lu_Control.DataOffset = New Point(0, 0)
      lu_Control.FormScale = New Size(100, 100)
      lu_Control.DataScale = New Size(100, 100)
      lu_Control.RelativeShade = 100
      lu_Control.PrintOption = ae_Option
      lu_Control.Option1 = ab_Option1
      lu_Control.Option2 = ab_Option2
      ' The arguments follow the method's own parameters: control, data, then the page number and
      ' the body font where it takes them.
      Dim lo_Args As New List(Of Object)
      For Each lo_Param As ParameterInfo In lo_Method.GetParameters()
        If lo_Param.ParameterType Is GetType(FormSupport.FormControlType) Then
          lo_Args.Add(lu_Control)
        ElseIf lo_Param.ParameterType Is GetType(XmlDocument) Then
          lo_Args.Add(ao_Data)
        ElseIf lo_Param.ParameterType Is GetType(Integer) Then
          lo_Args.Add(ai_Page)
        ElseIf lo_Param.ParameterType Is GetType(Font) Then
          lo_Args.Add(lo_Font)
        End If
      Next
      Try
        lo_Method.Invoke(Nothing, lo_Args.ToArray())
      Catch ex As TargetInvocationException
        lo_Bitmap.Dispose()
        Throw New Exception(as_Form & "." & as_Method & ": " & ex.InnerException.ToString(), ex.InnerException)
      End Try
    End Using
    Return lo_Bitmap
  End Function

  ''' <summary>Pixels of the area that are no longer white, every second row and column.</summary>
  Friend Shared Function CountInk(ByVal ao_Bitmap As Bitmap, ByVal ao_Area As Rectangle) As Integer
    Dim ln_Ink As Integer
    For li_Y As Integer = Math.Max(ao_Area.Top, 0) To Math.Min(ao_Area.Bottom, ao_Bitmap.Height) - 1 Step 2
      For li_X As Integer = Math.Max(ao_Area.Left, 0) To Math.Min(ao_Area.Right, ao_Bitmap.Width) - 1 Step 2
        Dim lo_Pixel As Color = ao_Bitmap.GetPixel(li_X, li_Y)
        If lo_Pixel.R < 200 OrElse lo_Pixel.G < 200 OrElse lo_Pixel.B < 200 Then ln_Ink += 1
      Next
    Next
    Return ln_Ink
  End Function

  ''' <summary>
  ''' A continuation page of the Maryland transmittal lists the employers of its own page of the
  ''' data: page 2 of seven employers (six on page 1, as the report class splits them) draws the
  ''' seventh alone, in its first row.
  ''' </summary>
  <Fact>
  Public Sub MDXmitFormContinuationPageListsItsOwnEmployers()
    Dim lx_Page1 As New XElement("Page1")
    For li_Employer As Integer = 1 To 6
      lx_Page1.Add(<Company><Name>Employer <%= li_Employer %></Name><Account>100000<%= li_Employer %></Account></Company>)
    Next
    Dim lo_Data As New XmlDocument()
    lo_Data.LoadXml(<Form><%= lx_Page1 %><Page2><Company><Name>Employer 7</Name><Account>1000007</Account></Company></Page2></Form>.ToString())
    Using lo_Page As Bitmap = RenderPage("MD_XmitForm", "Print", 2, FormSupport.PrintOption.DataOnly, lo_Data)
      ' Rows start 90 down (100 below the data origin raised 10), one line of the body font apart.
      Dim li_Line As Integer
      Using lo_G As Graphics = Graphics.FromImage(lo_Page)
        li_Line = CInt(Math.Ceiling(lo_G.MeasureString("X", New Font("Courier New", 10, FontStyle.Regular)).Height))
      End Using
      Assert.True(CountInk(lo_Page, New Rectangle(60, 90, 700, li_Line)) > 0, "first row")
      Assert.Equal(0, CountInk(lo_Page, New Rectangle(0, 90 + li_Line, 850, 6 * li_Line)))
    End Using
  End Sub

  ''' <summary>
  ''' A continuation sheet of the North Carolina report prints the S of a seasonal employee (bit 6
  ''' of the switches) in its seasonal column, as page 1 does.
  ''' </summary>
  <Fact>
  Public Sub NCUI101ContinuationSheetMarksASeasonalEmployee()
    Dim lo_Data As XmlDocument = StateReport()
    lo_Data.SelectSingleNode("//Page2/Employee/Switches").InnerText = "0400"
    Using lo_Page As Bitmap = RenderPage("NC_NCUI101", "Print", 2, FormSupport.PrintOption.DataOnly, lo_Data)
      ' The first row's seasonal column, between the bars at 616 and 648, 180 down.
      Assert.True(CountInk(lo_Page, New Rectangle(616, 178, 32, 18)) > 0)
    End Using
  End Sub

  ''' <summary>
  ''' Oregon's Form OQ printed on the form for the first quarter of 2007 writes "1/07" in its
  ''' quarter/year box, and not the year of the program.
  ''' </summary>
  <Fact>
  Public Sub OregonFormOQShowsTheYearOfTheReportPeriod()
    TaxReportsTests.StartWithCompany("Umpqua Valley Mill")
    RenbeTix.modMain.go_Company.AddState("OR")
    RenbeTix.Database.cDbCompany.AddStateTaxes(RenbeTix.modMain.go_Company.Connection, "OR")
    Dim lo_Rp As RenbeTix.clsRpController = ReportsTests.Generate(cEnumR.RpIdentifier.TX_OR_FormOQ, #1/1/2007#, #3/31/2007#)
    lo_Rp.FormOption = cEnumB.RpFormOption.Form
    ' The box: 750 right of the form's left edge, four rows of 16.6667 below its top at 8.
    Dim lo_Box As New Rectangle(740 + lo_Rp.LeftRight, 8 + lo_Rp.UpDown + 66, 110, 24)
    Using lo_Page As New Bitmap(850, 1100), lo_Expected As New Bitmap(850, 1100)
      Using lo_G As Graphics = Graphics.FromImage(lo_Page)
        lo_G.Clear(Color.White)
        RenbeTix.clsRpTX_State_OR_FormOQ.PrintForm(New Printing.PrintPageEventArgs(lo_G, New Rectangle(50, 50, 750, 1000), New Rectangle(0, 0, 850, 1100), New Printing.PageSettings()))
      End Using
      Using lo_G As Graphics = Graphics.FromImage(lo_Expected)
        lo_G.Clear(Color.White)
        lo_G.DrawString("1/07", lo_Rp.BodyFont, Brushes.Black, 750 + lo_Rp.LeftRight, 8 + lo_Rp.UpDown + 16.6667F * 4)
      End Using
      Assert.True(CountInk(lo_Expected, lo_Box) > 0)
      Dim li_Differ As Integer = 0
      For li_Y As Integer = lo_Box.Top To lo_Box.Bottom - 1
        For li_X As Integer = lo_Box.Left To Math.Min(lo_Box.Right, 850) - 1
          If lo_Expected.GetPixel(li_X, li_Y) <> lo_Page.GetPixel(li_X, li_Y) Then li_Differ += 1
        Next
      Next
      Assert.Equal(0, li_Differ)
    End Using
  End Sub

End Class
