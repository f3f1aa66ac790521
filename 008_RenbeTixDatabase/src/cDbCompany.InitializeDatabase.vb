' Builds the whole schema of a new, empty company database through the open OleDb connection the
' caller passes, sending one CREATE TABLE after another through a single reused command and
' populating some tables as soon as they exist, either with inline INSERTs (four Identification
' settings, and one '<None>' row each in aDp, aJ1, aJ2 and aJ3) or by handing the connection to a
' Fill helper. After each step it raises WayPoint with a running count, 1 through 73 on a full
' run, so a listener can follow progress. The statement order follows the foreign keys: every
' table named in a REFERENCES clause is created before the table that names it. Any exception ends
' the run at that point, is shown in a message box and turns the result into False, and nothing
' already created is undone. A wait cursor is shown for the duration and reset in the Finally.
Partial Public Class cDbCompany

#Region " 01 - Create Database Methods "


#Region " Member - InitializeDatabase() "

   ''' <summary>
   ''' Initialize the database for a new company
   ''' </summary>
   ''' <param name="ao_CNN">Database connection</param>
   ''' <param name="as_CompanyName">Company name</param>
   ''' <param name="as_Version">This version of the software</param>
   ''' <returns>True if no errors occur, False otherwise</returns>
   ''' <remarks>
   ''' </remarks>
   Private Function InitializeDatabase(ByRef ao_CNN As System.Data.OleDb.OleDbConnection, _
         ByVal as_CompanyName As String, _
         ByVal as_Version As String) As Boolean

      ' One command object serves every statement in the method; only its CommandText is swapped
      ' between calls, so the connection is bound to it once and stays bound for the whole run.
      Dim lo_Cmd              As System.Data.OleDb.OleDbCommand
      ' Scratch buffer for each CREATE TABLE statement; it is reassigned with "=" at the start of
      ' every table, so no text from the previous statement can leak into the next one.
      Dim ls_Sql              As String
      ' Progress counter handed to each WayPoint event; it is raised by one just before every
      ' raise, so listeners see 1, 2, 3 and so on, and a complete run ends at 73. Adding or
      ' removing a raise anywhere shifts every later number by one.
      Dim ln_WayPoint         As Integer = 0

      ' The wait cursor is set before the Try so that the Finally block can put the default cursor
      ' back whether the run returns True or falls into the Catch.
      System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

      Try
         lo_Cmd = New System.Data.OleDb.OleDbCommand
         ' The connection must already be open; a closed one makes the first ExecuteNonQuery
         ' throw, which the Catch turns into False before any table exists. The method never
         ' opens, closes or replaces the connection even though it is passed ByRef, so its
         ' lifetime stays with the caller.
         lo_Cmd.Connection = ao_CNN

         ' Define table for Company Settings (Year Independent)
         ls_Sql = "CREATE TABLE aCoSetting "
         ' Every fragment but the last ends with a comma, and the last one closes the column list
         ' with ")", so adding a column means inserting a fragment before the closing one or
         ' moving the parenthesis. The padding spaces between names and types are only layout and
         ' reach the engine unchanged.
         ls_Sql &= "(Id            INT IDENTITY PRIMARY KEY, "
         ' Square brackets quote Section, Key and Value so they parse as column names even where
         ' the engine treats a word as a keyword; any SQL that names these columns needs the same
         ' brackets for the same reason.
         ls_Sql &= "[Section]      VARCHAR(30), "
         ls_Sql &= "[Key]          VARCHAR(30), "
         ' There is no unique constraint on Section and Key, so the schema does not stop two rows
         ' from sharing the same pair; only the code that writes settings can keep them distinct.
         ls_Sql &= "[Value]        VARCHAR(255))"

         lo_Cmd.CommandText = ls_Sql
         ' This is the first statement sent, so if aCoSetting already exists or the connection
         ' cannot be used, the call throws here and the method returns False having changed
         ' nothing. Running the method twice against the same database therefore fails at this
         ' point.
         lo_Cmd.ExecuteNonQuery()

         ' First waypoint here
         ln_WayPoint += 1
         ' Event 1 means only the empty aCoSetting table is in place. If as_CompanyName is
         ' Nothing, the Replace call that follows throws, so such a run stops right after this
         ' event with aCoSetting created but holding no rows.
         RaiseEvent WayPoint(ln_WayPoint)

         ' Set company identification
         as_CompanyName = as_CompanyName.Replace("'", "''")
         ' The apostrophe doubling just done exists for this concatenation: a name such as Lee's
         ' Garage becomes Lee''s Garage inside the quoted literal, and the stored Value is Lee's
         ' Garage again. The 255-character limit of Value therefore applies to the name as given,
         ' not to its escaped form. as_CompanyName is ByVal, so the caller's string is not
         ' altered.
         lo_Cmd.CommandText = "INSERT INTO aCoSetting ([Section], [Key], [Value]) VALUES ('Identification', 'Name', '" & as_CompanyName & "')"
         lo_Cmd.ExecuteNonQuery()

         ' The DBA Name row receives the same escaped company name as the Name row, so both start
         ' with identical text until something else changes one of them.
         lo_Cmd.CommandText = "INSERT INTO aCoSetting ([Section], [Key], [Value]) VALUES ('Identification', 'DBA Name', '" & as_CompanyName & "')"
         lo_Cmd.ExecuteNonQuery()

         ' The version string is placed in the Value column exactly as the caller passed it, so
         ' later reads of Identification/Version return whatever format as_Version had.
         lo_Cmd.CommandText = "INSERT INTO aCoSetting ([Section], [Key], [Value]) VALUES ('Identification', 'Version', '" & as_Version & "')"
         lo_Cmd.ExecuteNonQuery()

         ' Guid.NewGuid yields a fresh random value on each run, and ToString without a format
         ' gives the 36-character hyphenated form (32 hexadecimal digits plus 4 hyphens), well
         ' within the 255-character Value column. Two databases created with the same name and
         ' version therefore still differ in this row.
         lo_Cmd.CommandText = "INSERT INTO aCoSetting ([Section], [Key], [Value]) VALUES ('Identification', 'Remote GUID', '" & System.Guid.NewGuid.ToString & "')"
         lo_Cmd.ExecuteNonQuery()

         ' Second waypoint here
         ln_WayPoint += 1
         ' Event 2 marks the four Identification rows as written: Name, DBA Name, Version and
         ' Remote GUID, all under the single Section value Identification.
         RaiseEvent WayPoint(ln_WayPoint)

         ' Define table for Company Settings (Year Dependent)
         ls_Sql = "CREATE TABLE aCoSettingYear "
         ' aCoSettingYear repeats the aCoSetting column layout exactly, but unlike aCoSetting it
         ' receives no rows here, so it starts empty.
         ls_Sql &= "(Id            INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "[Section]      VARCHAR(30), "
         ls_Sql &= "[Key]          VARCHAR(30), "
         ls_Sql &= "[Value]        VARCHAR(255))"

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ' Third waypoint here
         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

         ' Define table for Company memo (Year Independent)
         ls_Sql = "CREATE TABLE aCoMemo "
         ls_Sql &= "(Id            INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "[Section]      VARCHAR(30), "
         ls_Sql &= "[Key]          VARCHAR(30), "
         ' aCoMemo keeps the same Section/Key/Value shape but declares Value as TEXT where the two
         ' settings tables use VARCHAR(255); no rows are inserted into it here.
         ls_Sql &= "[Value]        TEXT)"

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ' Fourth waypoint here
         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

         ' Define table for Company Memo (Year Dependent)
         ls_Sql = "CREATE TABLE aCoMemoYear "
         ls_Sql &= "(Id            INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "[Section]      VARCHAR(30), "
         ls_Sql &= "[Key]          VARCHAR(30), "
         ' aCoMemoYear mirrors aCoMemo column for column and, like it, is left empty; event 5
         ' follows, closing the four key/value tables.
         ls_Sql &= "[Value]        TEXT)"

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ' 5th waypoint here
         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#Region " Create aCkAct table"


         ' aCkAct is created before aCoDpo, aEm, aRc, aPy, aPa and aPmt because each of those has
         ' an IdCkAct column that references aCkAct(Id), and a referenced table has to exist when
         ' the referencing CREATE TABLE runs.
         ls_Sql = "CREATE TABLE aCkAct "
         ls_Sql &= "(Id                     INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "Status                  TINYINT, "
         ls_Sql &= "SId                     INT, "
         ls_Sql &= "RecordType              TINYINT, "
         ls_Sql &= "Title                   VARCHAR(30), "
         ls_Sql &= "ListPosition            INT, "
         ls_Sql &= "BankACH                 VARCHAR(9), "
         ls_Sql &= "Account                 VARCHAR(17), "
         ls_Sql &= "LastCheckNumber         INT, "
         ls_Sql &= "IdCkStyle               SMALLINT, "
         ls_Sql &= "TransactionCode         SMALLINT, "
         ' CHAR(4) is fixed-width, so an Options value shorter than four characters comes back
         ' padded with trailing spaces; the same holds for every CHAR column in this schema.
         ls_Sql &= "Options                 CHAR(4), "
         ls_Sql &= "InRegister              BIT, "
         ' DECIMAL(12,2) keeps 12 digits, 2 of them after the point, so Balance can hold up to
         ' 9,999,999,999.99 in magnitude; the same type is used for nearly every money amount
         ' created in this method.
         ls_Sql &= "Balance                 DECIMAL(12,2), "
         ls_Sql &= "PrinterName             VARCHAR(50), "
         ls_Sql &= "FontName                VARCHAR(40), "
         ls_Sql &= "FontSize                SMALLINT, "
         ls_Sql &= "FontStyle               TINYINT, "
         ls_Sql &= "UpDown                  SMALLINT, "
         ls_Sql &= "LeftRight               SMALLINT, "
         ' Signature is declared IMAGE, a binary type, and it is the only binary column anywhere
         ' in this schema.
         ls_Sql &= "Signature               IMAGE, "
         ls_Sql &= "SignatureX              SMALLINT, "
         ls_Sql &= "SignatureY              SMALLINT, "
         ls_Sql &= "SignatureZoom           INT, "
         ls_Sql &= "MICRBankName            VARCHAR(40), "
         ls_Sql &= "MICRBankStreet1         VARCHAR(35), "
         ls_Sql &= "MICRBankStreet2         VARCHAR(35), "
         ls_Sql &= "MICRBankCity            VARCHAR(25), "
         ls_Sql &= "MICRBankState           VARCHAR(2), "
         ls_Sql &= "MICRBankPostalCode      VARCHAR(10), "
         ls_Sql &= "MICRBankIncludeCountry  BIT, "
         ls_Sql &= "MICRBankCountry         VARCHAR(15), "
         ls_Sql &= "MICRABAFraction         VARCHAR(20), "
         ls_Sql &= "MICRSignatureLines      TINYINT, "
         ls_Sql &= "MICROnUsCheckNo         BIT, "
         ls_Sql &= "MICROnUsCheckNoOption   TINYINT, "
         ls_Sql &= "MICROnUsPosition        TINYINT, "
         ' Each printed text area gets its own Name/Size/Style triple of font columns: the general
         ' Font trio, then CoNm, CoAd, BkAd and Lbls, all using VARCHAR(40), SMALLINT and TINYINT
         ' in the same order.
         ls_Sql &= "CoNmFontName            VARCHAR(40), "
         ls_Sql &= "CoNmFontSize            SMALLINT, "
         ls_Sql &= "CoNmFontStyle           TINYINT, "
         ls_Sql &= "CoAdFontName            VARCHAR(40), "
         ls_Sql &= "CoAdFontSize            SMALLINT, "
         ls_Sql &= "CoAdFontStyle           TINYINT, "
         ls_Sql &= "BkAdFontName            VARCHAR(40), "
         ls_Sql &= "BkAdFontSize            SMALLINT, "
         ls_Sql &= "BkAdFontStyle           TINYINT, "
         ls_Sql &= "LblsFontName            VARCHAR(40), "
         ls_Sql &= "LblsFontSize            SMALLINT, "
         ls_Sql &= "LblsFontStyle           TINYINT, "
         ls_Sql &= "PaperSourceKind         INT, "
         ls_Sql &= "PaperSourceName         VARCHAR(40))"

         ' Create table in database
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ' Put default accounts into database
         FillCkAct(ao_CNN)

         ' The counter only rises after FillCkAct returns, so event 6 means aCkAct exists and its
         ' Fill helper has finished; an exception escaping that helper goes to the Catch and event
         ' 6 is never raised.
         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aCkMsg table "

         ' aCkMsg has no REFERENCES clause: Family and IdItem are plain integers, so the engine
         ' does not tie a message to a row of any other table.
         ls_Sql = "CREATE TABLE aCkMsg "
         ls_Sql &= "(Id                     INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "Family                  TINYINT, "
         ls_Sql &= "IdItem                  INT, "
         ls_Sql &= "Message                 TEXT)"

         ' Create table in database
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aCoState table "

         ' aCoState is created empty; no Fill helper and no INSERT follow it, and no other table
         ' in this schema references it.
         ls_Sql = "CREATE TABLE aCoState "
         ls_Sql &= "(Id                     INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "Status                  TINYINT, "
         ls_Sql &= "Abbreviation            CHAR(2), "
         ls_Sql &= "AccountUI               VARCHAR(20), "
         ls_Sql &= "AccountWH               VARCHAR(20), "
         ls_Sql &= "Round                   BIT, "
         ls_Sql &= "MustRound               BIT)"

         ' Create table in database
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aCoCustom table "

         ' aCoCustom keeps Title to 15 characters and Abbreviation to 8; FillCoCustom is called
         ' only after this CREATE has succeeded.
         ls_Sql = "CREATE TABLE aCoCustom "
         ls_Sql &= "(Id             INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "EmRc            TINYINT, "
         ls_Sql &= "FieldNumber     TINYINT, "
         ls_Sql &= "Title           VARCHAR(15), "
         ls_Sql &= "Abbreviation    VARCHAR(8), "
         ls_Sql &= "FieldType       TINYINT)"

         ' Create table in database
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ' Put default custom fields into database
         FillCoCustom(ao_CNN)

         ' Event 9 follows FillCoCustom in the same way event 6 followed FillCkAct: the number is
         ' raised only after the helper has returned.
         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aCoLv table "

         ' Define table to company's Time Off types
         ls_Sql = "CREATE TABLE aCoLv "
         ' aCoLv has to exist before aCoInc, aEmLv and aPyLv, whose IdCoLv columns reference
         ' aCoLv(Id).
         ls_Sql &= "(Id             INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "Status          TINYINT, "
         ls_Sql &= "RecordType      TINYINT, "
         ls_Sql &= "Title           VARCHAR(30), "
         ls_Sql &= "ShortTitle      VARCHAR(8), "
         ls_Sql &= "Abbreviation    VARCHAR(3), "
         ls_Sql &= "ListPosition    INT, "
         ls_Sql &= "Anchor          SMALLINT, "
         ' SAnchor is CHAR(1) here, while aCoInc declares it SMALLINT and aCoDpo, aCoDed, aCoCmp
         ' and aCoTax declare it INT, so moving SAnchor values between these tables requires a
         ' type conversion.
         ls_Sql &= "SAnchor         CHAR(1), "
         ls_Sql &= "EarnCalculation TINYINT, "
         ls_Sql &= "UseCalculation  TINYINT, "
         ls_Sql &= "OvertimeFlag    BIT)"

         ' Create table in database
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ' Put default time off into database
         FillLvType(ao_CNN)

         ' Event 10 is raised after FillLvType has returned, once the default aCoLv rows have had
         ' their chance to be written.
         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aCoInc table "

         ls_Sql = "CREATE TABLE aCoInc "
         ls_Sql &= "(Id            INT IDENTITY PRIMARY KEY, "
         ' IdCoLv carries no ON DELETE clause, so deleting an aCoLv row fails while any aCoInc row
         ' still points at it.
         ls_Sql &= "IdCoLv         INT REFERENCES aCoLv(Id), "
         ls_Sql &= "Status         TINYINT, "
         ls_Sql &= "SId            INT, "
         ls_Sql &= "RecordType     TINYINT, "
         ls_Sql &= "Title          VARCHAR(30), "
         ls_Sql &= "Abbreviation   VARCHAR(8), "
         ls_Sql &= "ListPosition   INT, "
         ls_Sql &= "Anchor         SMALLINT, "
         ls_Sql &= "SAnchor        SMALLINT, "
         ls_Sql &= "Pattern        INT, "
         ' Flags is a fixed 70-character field here and in aCoDed, aCoCmp, aEmInc, aEmDed, aRcCmp,
         ' aPyInc, aPyDed and aPaCmp; with equal widths, a Flags value copies between any of them
         ' without being cut short.
         ls_Sql &= "Flags          CHAR(70), "
         ls_Sql &= "Calculation    SMALLINT, "
         ' DECIMAL(12,6) leaves six digits before the point and six after, so a rate such as
         ' 12.345678 is stored exactly and the largest magnitude is 999,999.999999.
         ls_Sql &= "Rate           DECIMAL(12,6), "
         ls_Sql &= "Basis          DECIMAL(12,2), "
         ls_Sql &= "W2Code         CHAR(2), "
         ls_Sql &= "ReportCode     SMALLINT)"

         ' Create table in database
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ' Put default income list into company
         FillCoInc(ao_CNN)

         ' Event 11 follows FillCoInc; aCoInc is now in place for aEmInc, aPyInc and aPyJbInc,
         ' which reference it later.
         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aCoDpo/aCoDpoLine tables "

         ' Define table for company's payees
         ls_Sql = "CREATE TABLE aCoDpo "
         ' aCoDpo references aCkAct and is itself referenced by aCoDpoLine and aPmt, which fixes
         ' its place between them in the creation order.
         ls_Sql &= "(Id               INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "IdCkAct           INT REFERENCES aCkAct(Id), "
         ls_Sql &= "Status            INT, "
         ls_Sql &= "SId               INT, "
         ls_Sql &= "RecordType        INT, "
         ls_Sql &= "Title             VARCHAR(30), "
         ls_Sql &= "ListPosition      INT, "
         ls_Sql &= "Anchor            INT, "
         ls_Sql &= "SAnchor           INT, "
         ls_Sql &= "TaxDed            INT, "
         ls_Sql &= "ProgramMode       INT, "
         ' This fragment ends with a comma but no space, and the next one starts with the column
         ' name, so the joined text reads CHAR(2),Payee, which still parses. Whatever the spacing,
         ' each fragment must end with the comma.
         ls_Sql &= "TaxState          CHAR(2),"
         ls_Sql &= "Payee             VARCHAR(30), "
         ls_Sql &= "Street1           VARCHAR(30), "
         ls_Sql &= "Street2           VARCHAR(30), "
         ls_Sql &= "City              VARCHAR(20), "
         ls_Sql &= "State             CHAR(2), "
         ls_Sql &= "PostalCode        VARCHAR(10), "
         ls_Sql &= "IncludeCountry    BIT, "
         ls_Sql &= "Country           VARCHAR(20), "
         ls_Sql &= "EmailAddress      VARCHAR(50), "
         ls_Sql &= "CheckMemoOption   INT, "
         ls_Sql &= "CheckMemo         VARCHAR(30), "
         ls_Sql &= "CheckMemoUI       VARCHAR(2), "
         ls_Sql &= "CheckMemoWH       VARCHAR(2), "
         ls_Sql &= "DDBankACH         VARCHAR(9), "
         ls_Sql &= "DDAccount         VARCHAR(17), "
         ls_Sql &= "DDTransactionCode SMALLINT, "
         ls_Sql &= "DDIdNumber        VARCHAR(15), "
         ls_Sql &= "DDIsActive        BIT, "
         ls_Sql &= "DDUseAddenda      BIT, "
         ls_Sql &= "DDRelatedInfo     VARCHAR(80), "
         ls_Sql &= "MsgOption         TINYINT, "
         ls_Sql &= "MsgFile           VARCHAR(255))"

         ' Create table in database
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         ' Event 12 is raised with aCoDpo created but still empty; its fill waits until aCoDpoLine
         ' exists as well.
         RaiseEvent WayPoint(ln_WayPoint)

         ls_Sql = "CREATE TABLE aCoDpoLine "
         ls_Sql &= "(Id              INT IDENTITY PRIMARY KEY, "
         ' ON DELETE CASCADE removes an aCoDpo row's lines along with it, but aCoDed, aCoTax and
         ' aPmtLine reference aCoDpoLine without a cascade, so such a delete is refused while any
         ' of those rows points at one of the lines.
         ls_Sql &= "IdCoDpo          INT REFERENCES aCoDpo(Id) ON DELETE CASCADE, "
         ls_Sql &= "Status           INT, "
         ls_Sql &= "RecordType       INT, "
         ls_Sql &= "Title            VARCHAR(30), "
         ls_Sql &= "ListPosition     INT, "
         ls_Sql &= "ApplyToLiability BIT, "
         ls_Sql &= "IsRefund         BIT, "
         ls_Sql &= "ReportIfZero     BIT, "
         ls_Sql &= "Anchor           INT) "

         ' Create table in database
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ' Default the company with the States Payers
         FillCoDpo(ao_CNN)

         ' FillCoDpo is called only after both aCoDpo and aCoDpoLine exist, so both tables are
         ' available to it; event 13 follows its return.
         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aCoDed table "

         ' Define table to company's Deduction types
         ls_Sql = "CREATE TABLE aCoDed "
         ' Id here is a plain INT PRIMARY KEY with no IDENTITY, unlike most tables in this method,
         ' so every insert into aCoDed must supply its own Id, and a repeated Id is rejected by
         ' the key.
         ls_Sql &= "(Id            INT PRIMARY KEY, "
         ls_Sql &= "IdCoDpoLine    INT REFERENCES aCoDpoLine(Id), "
         ls_Sql &= "Status         INT, "
         ls_Sql &= "SId            INT, "
         ls_Sql &= "RecordType     INT, "
         ls_Sql &= "Title          VARCHAR(30), "
         ls_Sql &= "Abbreviation   VARCHAR(8), "
         ls_Sql &= "ListPosition   INT, "
         ls_Sql &= "TaxDed         INT, "
         ls_Sql &= "Payer          INT, "
         ls_Sql &= "Anchor         INT, "
         ls_Sql &= "SAnchor        INT, "
         ls_Sql &= "IdHook         INT, "
         ls_Sql &= "IsPaired       BIT, "
         ls_Sql &= "Pattern        INT, "
         ls_Sql &= "PatternType    INT, "
         ls_Sql &= "Flags          CHAR(70), "
         ls_Sql &= "TaxState       VARCHAR(2), "
         ls_Sql &= "StateSetup     BIT, "
         ls_Sql &= "IsLocalTax     BIT, "
         ls_Sql &= "Calculation    INT, "
         ' Rate0 to Rate3 are four DECIMAL(12,6) slots in the same format as the single Rate
         ' column of the other tables, each with six places after the point.
         ls_Sql &= "Rate0          DECIMAL(12,6), "
         ls_Sql &= "Rate1          DECIMAL(12,6), "
         ls_Sql &= "Rate2          DECIMAL(12,6), "
         ls_Sql &= "Rate3          DECIMAL(12,6), "
         ls_Sql &= "Basis          DECIMAL(12,2), "
         ls_Sql &= "WageBase       DECIMAL(12,2), "
         ls_Sql &= "Priority       INT, "
         ls_Sql &= "W2Code         VARCHAR(2), "
         ls_Sql &= "TaxEntityCode  VARCHAR(5), "
         ls_Sql &= "TaxTypeCode    VARCHAR(1), "
         ls_Sql &= "ReportCode     INT, "
         ls_Sql &= "ModCodeC       INT, "
         ls_Sql &= "ModCodeE       INT)"

         ' Create table in database
         lo_Cmd.CommandText = ls_Sql
         ' aCoDed must exist before aDpRate, aJ1Rate, aJ2Rate, aJ3Rate, aEmDed and aPyDed, which
         ' all reference aCoDed(Id); only the four rate tables cascade from it.
         lo_Cmd.ExecuteNonQuery()

         ' Put default deduction types into database
         FillCoDed(ao_CNN)

         ' Event 14 is raised once FillCoDed has returned.
         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aCoCmp/aCoTax table "

         ' Define table to company's employer contribution table
         ls_Sql = "CREATE TABLE aCoCmp "
         ' aCoCmp uses IDENTITY for Id, unlike aCoDed and aCoTax, and must precede aRcCmp, aPaCmp
         ' and aPaJbCmp, which reference it.
         ls_Sql &= "(Id            INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "Status         INT, "
         ls_Sql &= "RecordType     INT, "
         ls_Sql &= "Title          VARCHAR(30), "
         ls_Sql &= "Abbreviation   VARCHAR(8), "
         ls_Sql &= "ListPosition   INT, "
         ls_Sql &= "Anchor         INT, "
         ls_Sql &= "SAnchor        INT, "
         ls_Sql &= "Flags          CHAR(70), "
         ls_Sql &= "Calculation    INT, "
         ls_Sql &= "Rate           DECIMAL(12,6), "
         ls_Sql &= "Basis          DECIMAL(12,2), "
         ls_Sql &= "FormType       INT, "
         ls_Sql &= "Box            INT, "
         ls_Sql &= "ReportCode     INT)"

         ' Create table in database
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ' Put default contribution types into database
         FillCoCmp(ao_CNN)

         ' Event 15 follows FillCoCmp and comes before aCoTax is created.
         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

         ' Like aCoDed, aCoTax declares Id as INT PRIMARY KEY without IDENTITY, so its inserts
         ' must provide the Id; aRcTax and aPaTax reference it later.
         ls_Sql = "CREATE TABLE aCoTax "
         ls_Sql &= "(Id            INT PRIMARY KEY, "
         ls_Sql &= "IdCoDpoLine    INT REFERENCES aCoDpoLine(Id), "
         ls_Sql &= "SId            INT, "
         ls_Sql &= "Status         INT, "
         ls_Sql &= "RecordType     INT, "
         ls_Sql &= "Title          VARCHAR(30), "
         ls_Sql &= "Abbreviation   VARCHAR(8), "
         ls_Sql &= "ListPosition   INT, "
         ls_Sql &= "TaxDed         INT, "
         ls_Sql &= "Anchor         INT, "
         ls_Sql &= "SAnchor        INT, "
         ls_Sql &= "IdHook         INT, "
         ls_Sql &= "IsPaired       BIT, "
         ls_Sql &= "TaxState       VARCHAR(2), "
         ls_Sql &= "Calculation    INT, "
         ls_Sql &= "Rate           DECIMAL(12,6), "
         ls_Sql &= "Basis          DECIMAL(12,2), "
         ' Cutoff appears in this table but not in aCoDed, which has WageBase instead; both use
         ' DECIMAL(12,2).
         ls_Sql &= "Cutoff         DECIMAL(12,2), "
         ls_Sql &= "FormType       INT, "
         ls_Sql &= "Box            INT, "
         ls_Sql &= "ReportCode     INT)"

         ' Create table in database
         lo_Cmd.CommandText = ls_Sql
         ' No event is raised right after FillCoTax; the next raise, at the start of the aDp
         ' section, is event 16 and so covers both aCoTax and its fill.
         lo_Cmd.ExecuteNonQuery()

         ' Put default Deduction/Tax types into database
         FillCoTax(ao_CNN)

#End Region

#Region " Create aDp table "

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

         ' aDp, aJ1, aJ2 and aJ3 share this exact column layout and each receives a single
         ' placeholder row. aDp is referenced by aDpRate, aEm, aRc, aPy and aPa; aJ1 to aJ3 are
         ' referenced by their rate tables and by aEm and aRc.
         ls_Sql = "CREATE TABLE aDp "
         ls_Sql &= "(Id               INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "SId               INT, "
         ls_Sql &= "Status            TINYINT, "
         ls_Sql &= "RecordType        TINYINT, "
         ls_Sql &= "Title             VARCHAR(30), "
         ls_Sql &= "Abbreviation      VARCHAR(8), "
         ls_Sql &= "ListPosition      INT)"

         ' Create table in database
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ' Event 17 falls between creating aDp and inserting its placeholder row, so at that
         ' moment aDp exists but is empty.
         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

         ' CStr(1) evaluates to "1", so the text sent is INSERT INTO aDp (...) VALUES (1, 1, 1,
         ' '<None>', '<None>', -1): SId 1, Status 1, RecordType 1, Title and Abbreviation
         ' '<None>', and ListPosition -1. Id comes from IDENTITY. '<None>' is six characters,
         ' within the eight allowed for Abbreviation, and -1 orders ahead of any row whose
         ' ListPosition is zero or more.
         ls_Sql = "INSERT INTO aDp (SId, Status, RecordType, Title, Abbreviation, ListPosition) " _
                 & "VALUES (1, " + CStr(1) + ", " + CStr(1) + ", " _
                 & "'<None>', '<None>', -1)"

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

#End Region

#Region " Create aJ1 table "

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

         ' aJ1 repeats the aDp column list exactly; event 18 announced it before the statement and
         ' event 19 follows its creation.
         ls_Sql = "CREATE TABLE aJ1 "
         ls_Sql &= "(Id               INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "SId               INT, "
         ls_Sql &= "Status            TINYINT, "
         ls_Sql &= "RecordType        TINYINT, "
         ls_Sql &= "Title             VARCHAR(30), "
         ls_Sql &= "Abbreviation      VARCHAR(8), "
         ls_Sql &= "ListPosition      INT)"

         ' Create table in database
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

         ' The placeholder row is built by the same string as for aDp, giving VALUES (1, 1, 1,
         ' '<None>', '<None>', -1), so aJ1 starts with exactly one row.
         ls_Sql = "INSERT INTO aJ1 (SId, Status, RecordType, Title, Abbreviation, ListPosition) " _
                 & "VALUES (1, " + CStr(1) + ", " + CStr(1) + ", " _
                 & "'<None>', '<None>', -1)"

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

#End Region

#Region " Create aJ2 table "

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

         ' aJ2 again mirrors aDp; events 20 and 21 bracket its creation in the same pattern as
         ' aJ1.
         ls_Sql = "CREATE TABLE aJ2 "
         ls_Sql &= "(Id               INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "SId               INT, "
         ls_Sql &= "Status            TINYINT, "
         ls_Sql &= "RecordType        TINYINT, "
         ls_Sql &= "Title             VARCHAR(30), "
         ls_Sql &= "Abbreviation      VARCHAR(8), "
         ls_Sql &= "ListPosition      INT)"

         ' Create table in database
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

         ' Same single '<None>' row with ListPosition -1, so aJ2 also starts with one row.
         ls_Sql = "INSERT INTO aJ2 (SId, Status, RecordType, Title, Abbreviation, ListPosition) " _
                 & "VALUES (1, " + CStr(1) + ", " + CStr(1) + ", " _
                 & "'<None>', '<None>', -1)"

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

#End Region

#Region " Create aJ3 table "

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

         ' aJ3 completes the set of four identical tables, announced by events 22 and 23.
         ls_Sql = "CREATE TABLE aJ3 "
         ls_Sql &= "(Id               INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "SId               INT, "
         ls_Sql &= "Status            TINYINT, "
         ls_Sql &= "RecordType        TINYINT, "
         ls_Sql &= "Title             VARCHAR(30), "
         ls_Sql &= "Abbreviation      VARCHAR(8), "
         ls_Sql &= "ListPosition      INT)"

         ' Create table in database
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

         ' After this insert aDp, aJ1, aJ2 and aJ3 each hold exactly one row, the '<None>'
         ' placeholder.
         ls_Sql = "INSERT INTO aJ3 (SId, Status, RecordType, Title, Abbreviation, ListPosition) " _
                 & "VALUES (1, " + CStr(1) + ", " + CStr(1) + ", " _
                 & "'<None>', '<None>', -1)"

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

#End Region

#Region " Create aDpRate table "
         ' Event 24 is raised before aDpRate is created, not after, and nothing is raised when
         ' that creation finishes; event 25 precedes aJ1Rate. From here through aJ3Rate each
         ' number announces the table about to be made, and event 28 closes the set.
         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

         ls_Sql = "CREATE TABLE aDpRate "
         ls_Sql &= "(Id                   INT IDENTITY PRIMARY KEY, "
         ' Both references cascade: deleting an aCoDed row or an aDp row also deletes every
         ' aDpRate row that points at it, so no rate row can remain attached to a missing parent.
         ls_Sql &= "IdCoDed               INT REFERENCES aCoDed(Id) ON DELETE CASCADE, "
         ls_Sql &= "IdDp                  INT REFERENCES aDp(Id) ON DELETE CASCADE, "
         ls_Sql &= "Rate                  DECIMAL(12,6), "
         ls_Sql &= "Status                INT)"


         ' Create table in database
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

#End Region

#Region " Create aJ1Rate table "

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

         ' aJ1Rate mirrors aDpRate with IdJ1 in place of IdDp and cascades the same way from
         ' aCoDed and from aJ1.
         ls_Sql = "CREATE TABLE aJ1Rate "
         ls_Sql &= "(Id                   INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "IdCoDed               INT REFERENCES aCoDed(Id) ON DELETE CASCADE, "
         ls_Sql &= "IdJ1                  INT REFERENCES aJ1(Id) ON DELETE CASCADE, "
         ls_Sql &= "Rate                  DECIMAL(12,6), "
         ls_Sql &= "Status                INT)"


         ' Create table in database
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

#End Region

#Region " Create aJ2Rate table "

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

         ' aJ2Rate follows the same pattern, cascading from aCoDed and aJ2.
         ls_Sql = "CREATE TABLE aJ2Rate "
         ls_Sql &= "(Id                   INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "IdCoDed               INT REFERENCES aCoDed(Id) ON DELETE CASCADE, "
         ls_Sql &= "IdJ2                  INT REFERENCES aJ2(Id) ON DELETE CASCADE, "
         ls_Sql &= "Rate                  DECIMAL(12,6), "
         ls_Sql &= "Status                INT)"


         ' Create table in database
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

#End Region

#Region " Create aJ3Rate table "

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

         ' aJ3Rate completes the four rate tables, cascading from aCoDed and aJ3; none of the four
         ' receives rows here.
         ls_Sql = "CREATE TABLE aJ3Rate "
         ls_Sql &= "(Id                   INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "IdCoDed               INT REFERENCES aCoDed(Id) ON DELETE CASCADE, "
         ls_Sql &= "IdJ3                  INT REFERENCES aJ3(Id) ON DELETE CASCADE, "
         ls_Sql &= "Rate                  DECIMAL(12,6), "
         ls_Sql &= "Status                INT)"


         ' Create table in database
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ' Event 28 closes the rate tables; the next raise comes only after aEm exists.
         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aEm table "

         ' Create Employee Master table
         ls_Sql = "CREATE TABLE aEm "
         ' aEm references aCkAct, aDp, aJ1, aJ2 and aJ3, so it must follow all five. aEmInc,
         ' aEmDed, aEmLv, aEmCustom, aEmDD, aEmEd, aEmW2 and aPy all reference it with ON DELETE
         ' CASCADE, so deleting an aEm row removes its rows in every one of them.
         ls_Sql &= "(Id                   INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "IdCkAct               INT REFERENCES aCkAct(Id), "
         ' IdUser is a plain INT with no REFERENCES clause; the engine does not check it against
         ' any table.
         ls_Sql &= "IdUser                INT, "
         ls_Sql &= "Status                INT, "
         ls_Sql &= "ListPosition          INT, "
         ls_Sql &= "Prefix                VARCHAR(5), "
         ls_Sql &= "FirstName             VARCHAR(25), "
         ls_Sql &= "MiddleName            VARCHAR(25), "
         ls_Sql &= "LastName              VARCHAR(25), "
         ls_Sql &= "Suffix                VARCHAR(5), "
         ls_Sql &= "EmNumber              VARCHAR(10), "
         ls_Sql &= "SSAN                  VARCHAR(11), "
         ls_Sql &= "Groups                CHAR(2), "
         ls_Sql &= "IdDp                  INT REFERENCES aDp(Id), "
         ls_Sql &= "PayByJob              BIT, "
         ls_Sql &= "IdJ1                  INT REFERENCES aJ1(Id), "
         ls_Sql &= "IdJ2                  INT REFERENCES aJ2(Id), "
         ls_Sql &= "IdJ3                  INT REFERENCES aJ3(Id), "
         ls_Sql &= "Street1               VARCHAR(30), "
         ls_Sql &= "Street2               VARCHAR(30), "
         ls_Sql &= "City                  VARCHAR(20), "
         ls_Sql &= "State                 VARCHAR(2), "
         ls_Sql &= "PostalCode            VARCHAR(10), "
         ls_Sql &= "IncludeCountry        BIT, "
         ls_Sql &= "Country               VARCHAR(30), "
         ls_Sql &= "UseCountryCode        BIT, "
         ls_Sql &= "Province              VARCHAR(15), "
         ls_Sql &= "CountryCode           VARCHAR(2), "
         ls_Sql &= "HomePhone             VARCHAR(16), "
         ls_Sql &= "SpouseName            VARCHAR(20), "
         ls_Sql &= "EmergencyPhone        VARCHAR(16), "
         ls_Sql &= "ContactName           VARCHAR(20), "
         ls_Sql &= "MobilePhone           VARCHAR(16), "
         ls_Sql &= "EMailAddress          VARCHAR(50), "
         ls_Sql &= "Sex                   VARCHAR(1), "
         ' DateOfBirth and the other DATETIME columns in this table have no default, so each stays
         ' unset until a value is written.
         ls_Sql &= "DateOfBirth           DATETIME, "
         ls_Sql &= "Race                  VARCHAR(16), "
         ls_Sql &= "CkMemo                VARCHAR(30), "
         ls_Sql &= "JobTitle              VARCHAR(30), "
         ls_Sql &= "Badge                 VARCHAR(10), "
         ls_Sql &= "DateHired             DATETIME, "
         ls_Sql &= "DateRehired           DATETIME, "
         ls_Sql &= "DateRaise             DATETIME, "
         ls_Sql &= "DateEval              DATETIME, "
         ls_Sql &= "IsTerminated          BIT, "
         ls_Sql &= "DateTerminated        DATETIME, "
         ls_Sql &= "TerminationReason     VARCHAR(30), "
         ls_Sql &= "MonthlyEmployment     CHAR(4), "
         ls_Sql &= "Frequency             INT, "
         ls_Sql &= "Switches              CHAR(2), "
         ls_Sql &= "Notes                 TEXT, "
         ls_Sql &= "RetireAccount         VARCHAR(30), "
         ls_Sql &= "RetireDateEligible    DATETIME, "
         ls_Sql &= "RetireDateEnrollment  DATETIME)"

         ' Create the Employee Master table
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aEmInc table "

         ' Create Employee Income Info table
         ls_Sql = "CREATE TABLE aEmInc "
         ls_Sql &= "(Id              INT IDENTITY PRIMARY KEY, "
         ' IdCoInc has no cascade, so an aCoInc row cannot be deleted while any aEmInc row uses
         ' it, whereas IdEm cascades, so deleting an aEm row clears its aEmInc rows.
         ls_Sql &= "IdCoInc          INT REFERENCES aCoInc(Id), "
         ls_Sql &= "IdEm             INT REFERENCES aEm(Id) ON DELETE CASCADE, "
         ls_Sql &= "Flags            CHAR(70), "
         ls_Sql &= "Calculation      INT, "
         ls_Sql &= "Rate             DECIMAL(12,6), "
         ls_Sql &= "Basis            DECIMAL(12,2), "
         ' ShiftIdCoInc is a plain INT rather than a REFERENCES column, so the engine checks
         ' IdCoInc against aCoInc but does not check this one.
         ls_Sql &= "ShiftIdCoInc     INT, "
         ls_Sql &= "ShiftRate        DECIMAL(12,6), "
         ls_Sql &= "ShiftMethod      TINYINT)"

         ' Create table in database
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aEmDed table "

         ' Create Employee Deduction Info table
         ls_Sql = "CREATE TABLE aEmDed "
         ls_Sql &= "(Id              INT IDENTITY PRIMARY KEY, "
         ' As with aEmInc, the company-level reference has no cascade while IdEm does, so aCoDed
         ' rows in use by any aEmDed row are protected from deletion.
         ls_Sql &= "IdCoDed          INT REFERENCES aCoDed(Id), "
         ls_Sql &= "IdEm             INT REFERENCES aEm(Id) ON DELETE CASCADE, "
         ls_Sql &= "Flags            CHAR(70), "
         ls_Sql &= "Calculation      SMALLINT, "
         ls_Sql &= "Rate             DECIMAL(12,6), "
         ls_Sql &= "Basis            DECIMAL(12,2), "
         ls_Sql &= "MaritalStatus    TINYINT, "
         ' ExemptionsA and ExemptionsB are INT here and in aRcTax but SMALLINT in aPyDed and
         ' aPaTax, so a value such as 40,000 fits here and would not fit in those tables, whose
         ' limit is 32,767.
         ls_Sql &= "ExemptionsA      INT, "
         ls_Sql &= "ExemptionsB      INT, "
         ls_Sql &= "UseCutoff        BIT, "
         ls_Sql &= "CarryForward     BIT, "
         ls_Sql &= "Cutoff           DECIMAL(12,2))"

         ' Create table in database
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aEmLv table "

         ' Create Employee Time Off table
         ls_Sql = "CREATE TABLE aEmLv "
         ls_Sql &= "(Id                   INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "IdCoLv                INT REFERENCES aCoLv(Id), "
         ls_Sql &= "IdEm                  INT REFERENCES aEm(Id) ON DELETE CASCADE, "
         ls_Sql &= "Status                INT, "
         ls_Sql &= "UseOrLoseAdjustment   INT, "
         ' Balance, Rate, MaxBalance and MaxCarryOver all use six decimal places, the same as the
         ' rate columns elsewhere, rather than the two used for money amounts.
         ls_Sql &= "BeginningBalance      DECIMAL(12,6), "
         ls_Sql &= "Rate                  DECIMAL(12,6), "
         ls_Sql &= "MaxBalance            DECIMAL(12,6), "
         ls_Sql &= "MaxCarryOver          DECIMAL(12,6), "
         ls_Sql &= "AccrueDate            DATETIME)"

         ' Create table in database
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aEmCustom table "

         ' Create Employee Custom Verbiage table
         ls_Sql = "CREATE TABLE aEmCustom "
         ' IdEm is both the primary key and the reference to aEm, so an aEm row has at most one
         ' aEmCustom row; with no IDENTITY here, each insert must name an existing aEm Id.
         ls_Sql &= "(IdEm           INT PRIMARY KEY REFERENCES aEm(Id) ON DELETE CASCADE, "
         ls_Sql &= "Custom0         VARCHAR(30), "
         ls_Sql &= "Custom1         VARCHAR(30), "
         ls_Sql &= "Custom2         VARCHAR(30), "
         ls_Sql &= "Custom3         VARCHAR(30), "
         ls_Sql &= "Custom4         VARCHAR(30), "
         ls_Sql &= "Custom5         VARCHAR(30), "
         ls_Sql &= "Custom6         VARCHAR(30), "
         ls_Sql &= "Custom7         VARCHAR(30))"

         ' Create table in database
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aEmDD table "

         ' Create Employee Direct Deposit table
         ls_Sql = "CREATE TABLE aEmDD "
         ls_Sql &= "(Id                 INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "IdEm                INT REFERENCES aEm(Id) ON DELETE CASCADE, "
         ls_Sql &= "Status              TINYINT, "
         ls_Sql &= "ListPosition        INT, "
         ls_Sql &= "BankACH             VARCHAR(9), "
         ls_Sql &= "Account             VARCHAR(17), "
         ls_Sql &= "Calculation         SMALLINT, "
         ' Rate here is DECIMAL(12,2), two places after the point rather than the six used by the
         ' income and deduction rates.
         ls_Sql &= "Rate                DECIMAL(12,2), "
         ls_Sql &= "IsActive            BIT, "
         ls_Sql &= "TransactionCode     SMALLINT)"

         ' Create table in database
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aEmEd table "

         ' Create Employee Enrichment Section table
         ls_Sql = "CREATE TABLE aEmEd "
         ls_Sql &= "(Id                 INT IDENTITY PRIMARY KEY, "
         ' Each aEmEd row is removed along with its aEm row; nothing else references aEmEd.
         ls_Sql &= "IdEm                INT REFERENCES aEm(Id) ON DELETE CASCADE, "
         ls_Sql &= "Status              TINYINT, "
         ls_Sql &= "ListPosition        INT, "
         ls_Sql &= "Course              VARCHAR(30), "
         ls_Sql &= "DateStart           DATETIME, "
         ls_Sql &= "DateComplete        DATETIME, "
         ls_Sql &= "DoesExpire          BIT, "
         ls_Sql &= "DateExpire          DATETIME, "
         ls_Sql &= "StopPay             BIT)"

         ' Create table in database
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aEmW2 table "

         ls_Sql = "CREATE TABLE aEmW2 "
         ls_Sql &= "(Id                 INT IDENTITY PRIMARY KEY, "
         ' IdEm cascades, but unlike aEmCustom nothing in the schema limits an aEm row to a single
         ' aEmW2 row.
         ls_Sql &= "IdEm                INT REFERENCES aEm(Id) ON DELETE CASCADE, "
         ls_Sql &= "AllocatedTips       DECIMAL(12,2), "
         ls_Sql &= "NonQualPlans        DECIMAL(12,2), "
         ls_Sql &= "OverrideRetirement  INT, "
         ls_Sql &= "OverrideSickPay     INT, "
         ls_Sql &= "Other0              VARCHAR(20), "
         ls_Sql &= "Other1              VARCHAR(20), "
         ls_Sql &= "Other2              VARCHAR(20), "
         ls_Sql &= "Other3              VARCHAR(20), "
         ls_Sql &= "SickFedWages        DECIMAL(12,2), "
         ls_Sql &= "SickFedTax          DECIMAL(12,2), "
         ls_Sql &= "SickSSWAges         DECIMAL(12,2), "
         ls_Sql &= "SickSSTax           DECIMAL(12,2), "
         ls_Sql &= "SickMedWages        DECIMAL(12,2), "
         ls_Sql &= "SickMedTax          DECIMAL(12,2), "
         ' The state and local sick-pay amounts come in two fixed slots, suffix 0 and suffix 1;
         ' the table has no further slots.
         ls_Sql &= "SickStateWages0     DECIMAL(12,2), "
         ls_Sql &= "SickStateTax0       DECIMAL(12,2), "
         ls_Sql &= "SickLocalWages0     DECIMAL(12,2), "
         ls_Sql &= "SickLocalTax0       DECIMAL(12,2), "
         ls_Sql &= "SickStateWages1     DECIMAL(12,2), "
         ls_Sql &= "SickStateTax1       DECIMAL(12,2), "
         ls_Sql &= "SickLocalWages1     DECIMAL(12,2), "
         ls_Sql &= "SickLocalTax1       DECIMAL(12,2))"

         ' Create table in database
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aRc table "

         ' aRc references aCkAct, aDp, aJ1, aJ2 and aJ3 just as aEm does. aRcCmp, aRcTax,
         ' aRcCustom, aRcDD, aRc1099 and aPa all reference it with ON DELETE CASCADE.
         ls_Sql = "CREATE TABLE aRc "
         ls_Sql &= "(Id                   INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "IdCkAct               INT REFERENCES aCkAct(Id), "
         ls_Sql &= "IdUser                INT, "
         ls_Sql &= "FormType              TINYINT, "
         ls_Sql &= "Status                TINYINT, "
         ls_Sql &= "ListPosition          INT, "
         ls_Sql &= "Prefix                VARCHAR(5), "
         ls_Sql &= "FirstName             VARCHAR(25), "
         ls_Sql &= "MiddleName            VARCHAR(25), "
         ls_Sql &= "LastName              VARCHAR(25), "
         ls_Sql &= "Suffix                VARCHAR(5), "
         ls_Sql &= "SSAN                  VARCHAR(11), "
         ls_Sql &= "FederalEIN            VARCHAR(10), "
         ' Groups is CHAR(3) here but CHAR(2) in aEm, so values copied from this table into aEm
         ' can exceed that width.
         ls_Sql &= "Groups                CHAR(3), "
         ls_Sql &= "IdDp                  INT REFERENCES aDp(Id), "
         ls_Sql &= "PayByJob              BIT, "
         ls_Sql &= "IdJ1                  INT REFERENCES aJ1(Id), "
         ls_Sql &= "IdJ2                  INT REFERENCES aJ2(Id), "
         ls_Sql &= "IdJ3                  INT REFERENCES aJ3(Id), "
         ls_Sql &= "Street1               VARCHAR(30), "
         ls_Sql &= "Street2               VARCHAR(30), "
         ls_Sql &= "City                  VARCHAR(20), "
         ls_Sql &= "State                 VARCHAR(2), "
         ls_Sql &= "PostalCode            VARCHAR(10), "
         ls_Sql &= "IncludeCountry        BIT, "
         ' Country is VARCHAR(20) and Race VARCHAR(15) here, against 30 and 16 in aEm, so values
         ' copied from aEm into aRc can exceed these widths.
         ls_Sql &= "Country               VARCHAR(20), "
         ls_Sql &= "UseCountryCode        BIT, "
         ls_Sql &= "Province              VARCHAR(15), "
         ls_Sql &= "CountryCode           VARCHAR(2), "
         ls_Sql &= "HomePhone             VARCHAR(16), "
         ls_Sql &= "SpouseName            VARCHAR(20), "
         ls_Sql &= "EmergencyPhone        VARCHAR(16), "
         ls_Sql &= "ContactName           VARCHAR(20), "
         ls_Sql &= "MobilePhone           VARCHAR(16), "
         ls_Sql &= "EMailAddress          VARCHAR(50), "
         ls_Sql &= "Sex                   VARCHAR(1), "
         ls_Sql &= "DateOfBirth           DATETIME, "
         ls_Sql &= "Race                  VARCHAR(15), "
         ls_Sql &= "CkMemo                VARCHAR(30), "
         ls_Sql &= "Contract              VARCHAR(30), "
         ls_Sql &= "Account               VARCHAR(30), "
         ls_Sql &= "DateStart             DATETIME, "
         ls_Sql &= "IsTerminated          BIT, "
         ls_Sql &= "DateTerminated        DATETIME, "
         ls_Sql &= "TerminationReason     VARCHAR(30), "
         ls_Sql &= "Frequency             INT, "
         ls_Sql &= "DistributionCodes     VARCHAR(10), "
         ls_Sql &= "IsIRASEPSIMPLE        BIT, "
         ls_Sql &= "Notes                 TEXT)"

         ' Create the RC master table
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aRcCmp table "

         ' Create RC Contribution table
         ls_Sql = "CREATE TABLE aRcCmp "
         ls_Sql &= "(Id               INT IDENTITY PRIMARY KEY, "
         ' IdCoCmp has no cascade, so aCoCmp rows used by any aRcCmp row cannot be deleted; IdRc
         ' cascades from aRc.
         ls_Sql &= "IdCoCmp           INT REFERENCES aCoCmp(Id), "
         ls_Sql &= "IdRc              INT REFERENCES aRc(Id) ON DELETE CASCADE, "
         ls_Sql &= "Flags             CHAR(70), "
         ls_Sql &= "Calculation       INT, "
         ls_Sql &= "Rate              DECIMAL(12,6), "
         ls_Sql &= "Basis             DECIMAL(12,2))"

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aRcTax table "

         ' Create RC Deduction/Taxes table
         ls_Sql = "CREATE TABLE aRcTax "
         ls_Sql &= "(Id               INT IDENTITY PRIMARY KEY, "
         ' aRcTax draws its company-level row from aCoTax rather than aCoDed and carries the same
         ' MaritalStatus, Exemptions and Cutoff columns as aEmDed.
         ls_Sql &= "IdCoTax           INT REFERENCES aCoTax(Id), "
         ls_Sql &= "IdRc              INT REFERENCES aRc(Id) ON DELETE CASCADE, "
         ls_Sql &= "Calculation       INT, "
         ls_Sql &= "Rate              DECIMAL(12,6), "
         ls_Sql &= "Basis             DECIMAL(12,2), "
         ls_Sql &= "MaritalStatus     TINYINT, "
         ls_Sql &= "ExemptionsA       INT, "
         ls_Sql &= "ExemptionsB       INT, "
         ls_Sql &= "UseCutoff         BIT, "
         ls_Sql &= "CarryForward      BIT, "
         ls_Sql &= "Cutoff            DECIMAL(12,2))"

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aRcCustom table "

         ' Create RC custom verbiage table
         ls_Sql = "CREATE TABLE aRcCustom "
         ' As in aEmCustom, IdRc serves as both key and reference, giving each aRc row at most one
         ' aRcCustom row and requiring the Id to be supplied on insert.
         ls_Sql &= "(IdRc           INT PRIMARY KEY REFERENCES aRc(Id) ON DELETE CASCADE, "
         ls_Sql &= "Custom0         VARCHAR(30), "
         ls_Sql &= "Custom1         VARCHAR(30), "
         ls_Sql &= "Custom2         VARCHAR(30), "
         ls_Sql &= "Custom3         VARCHAR(30), "
         ls_Sql &= "Custom4         VARCHAR(30), "
         ls_Sql &= "Custom5         VARCHAR(30), "
         ls_Sql &= "Custom6         VARCHAR(30), "
         ls_Sql &= "Custom7         VARCHAR(30))"

         ' Create table in database
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aRcDD table "

         ' Create RC Direct Deposit table
         ls_Sql = "CREATE TABLE aRcDD "
         ls_Sql &= "(Id                 INT IDENTITY PRIMARY KEY, "
         ' aRcDD repeats the aEmDD layout column for column, with IdRc in place of IdEm.
         ls_Sql &= "IdRc                INT REFERENCES aRc(Id) ON DELETE CASCADE, "
         ls_Sql &= "Status              TINYINT, "
         ls_Sql &= "ListPosition        INT, "
         ls_Sql &= "BankACH             VARCHAR(9), "
         ls_Sql &= "Account             VARCHAR(17), "
         ls_Sql &= "Calculation         SMALLINT, "
         ls_Sql &= "Rate                DECIMAL(12,2), "
         ls_Sql &= "IsActive            BIT, "
         ls_Sql &= "TransactionCode     SMALLINT)"

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aRc1099 table "

         ls_Sql = "CREATE TABLE aRc1099 "
         ls_Sql &= "(Id                       INT IDENTITY PRIMARY KEY, "
         ' Each aRc1099 row cascades from aRc; like aEmW2, nothing in the schema restricts an aRc
         ' row to a single aRc1099 row.
         ls_Sql &= "IdRc                      INT REFERENCES aRc(Id) ON DELETE CASCADE, "
         ls_Sql &= "CheckVoid                 BIT, "
         ls_Sql &= "CheckCorrected            BIT, "
         ls_Sql &= "Check2ndTIN               BIT, "
         ls_Sql &= "MISC_DirectSales          BIT, "
         ls_Sql &= "MISC_Data                 VARCHAR(30), "
         ls_Sql &= "INT_RTN                   VARCHAR(15), "
         ls_Sql &= "R_CheckNotDetermined      BIT, "
         ls_Sql &= "R_CheckTotalDistribution  BIT, "
         ls_Sql &= "R_CapitalGain             DECIMAL(12,2), "
         ls_Sql &= "R_Contributions           DECIMAL(12,2), "
         ls_Sql &= "R_Appreciation            DECIMAL(12,2), "
         ls_Sql &= "R_Other                   DECIMAL(12,2), "
         ls_Sql &= "R_OtherPercent            DECIMAL(12,2), "
         ls_Sql &= "R_PercentOfTotal          DECIMAL(12,2), "
         ls_Sql &= "R_TotalContribution       DECIMAL(12,2))"

         ' Create the RC 1099 table
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aRpController table "

         ' aRpController, aRpLayout and aRpSetting each carry Identifier, State and IdRef, as does
         ' aRpStackItem; none of these columns is a REFERENCES column, so matching rows across
         ' those tables is left to the code that reads them.
         ls_Sql = "CREATE TABLE aRpController "
         ls_Sql &= "(Id                 INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "Identifier          INT, "
         ls_Sql &= "State               CHAR(2), "
         ls_Sql &= "IdRef               INT, "
         ls_Sql &= "Title               VARCHAR(100), "
         ls_Sql &= "ButtonText          VARCHAR(14), "
         ls_Sql &= "TitleFontName       VARCHAR(40), "
         ls_Sql &= "TitleFontSize       INT, "
         ls_Sql &= "TitleFontStyle      INT, "
         ls_Sql &= "HeadingFontName     VARCHAR(40), "
         ls_Sql &= "HeadingFontSize     INT, "
         ls_Sql &= "HeadingFontStyle    INT, "
         ls_Sql &= "BodyFontName        VARCHAR(40), "
         ls_Sql &= "BodyFontSize        INT, "
         ls_Sql &= "BodyFontStyle       INT, "
         ls_Sql &= "PaperSizeKind       INT, "
         ls_Sql &= "PaperSourceKind     INT, "
         ls_Sql &= "PaperSourceName     VARCHAR(40), "
         ls_Sql &= "Landscape           BIT, "
         ls_Sql &= "LinesPerRow         TINYINT, "
         ls_Sql &= "ColumnsPerPage      TINYINT, "
         ls_Sql &= "Copies              INT, "
         ls_Sql &= "DateStamp           BIT, "
         ls_Sql &= "PrintPageNumber     BIT, "
         ls_Sql &= "FormOption          INT, "
         ls_Sql &= "FormOptionCont      BIT, "
         ls_Sql &= "PagePause           BIT, "
         ls_Sql &= "UpDownOffset        INT, "
         ls_Sql &= "LeftRightOffset     INT, "
         ls_Sql &= "LeftMargin          INT, "
         ls_Sql &= "TopMargin           INT, "
         ls_Sql &= "RightMargin         INT, "
         ls_Sql &= "BottomMargin        INT, "
         ' MiscIntA to MiscIntD are four general-purpose INT columns whose meaning is not fixed by
         ' this schema.
         ls_Sql &= "MiscIntA            INT, "
         ls_Sql &= "MiscIntB            INT, "
         ls_Sql &= "MiscIntC            INT, "
         ls_Sql &= "MiscIntD            INT)"

         ' Create table in database
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ' Put default report settings into database
         FillRpController(ao_CNN)

         ' Event 43 follows FillRpController, which runs only once aRpController exists.
         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aRpLayout table "

         ' aRpLayout repeats much of aRpController's font, paper and margin layout but has
         ' TitleStyle and no row, column, offset or form-option columns.
         ls_Sql = "CREATE TABLE aRpLayout "
         ls_Sql &= "(Id                 INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "Identifier          INT, "
         ls_Sql &= "State               CHAR(2), "
         ls_Sql &= "IdRef               INT, "
         ls_Sql &= "TitleStyle          INT, "
         ls_Sql &= "TitleFontName       VARCHAR(40), "
         ls_Sql &= "TitleFontSize       INT, "
         ls_Sql &= "TitleFontStyle      INT, "
         ls_Sql &= "HeadingFontName     VARCHAR(40), "
         ls_Sql &= "HeadingFontSize     INT, "
         ls_Sql &= "HeadingFontStyle    INT, "
         ls_Sql &= "BodyFontName        VARCHAR(40), "
         ls_Sql &= "BodyFontSize        INT, "
         ls_Sql &= "BodyFontStyle       INT, "
         ls_Sql &= "PaperSizeKind       INT, "
         ls_Sql &= "PaperSourceKind     INT, "
         ls_Sql &= "PaperSourceName     VARCHAR(40), "
         ls_Sql &= "Landscape           BIT, "
         ls_Sql &= "Copies              INT, "
         ls_Sql &= "IncludeDateStamp    BIT, "
         ls_Sql &= "IncludePageNumber   BIT, "
         ls_Sql &= "LeftMargin          INT, "
         ls_Sql &= "RightMargin         INT, "
         ls_Sql &= "TopMargin           INT, "
         ls_Sql &= "BottomMargin        INT)"

         ' Create table in database
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ' Put default report layouts into database
         FillRpLayout(ao_CNN)

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aRpSetting table "

         ' The Section, Key and Value columns are the same bracketed trio used by aCoSetting, with
         ' Identifier, State, IdRef and Quarter added in front; again no unique constraint covers
         ' any combination of them.
         ls_Sql = "CREATE TABLE aRpSetting "
         ls_Sql &= "(Id            INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "Identifier     INT, "
         ls_Sql &= "State          CHAR(2), "
         ls_Sql &= "IdRef          INT, "
         ls_Sql &= "Quarter        TINYINT, "
         ls_Sql &= "[Section]      VARCHAR(30), "
         ls_Sql &= "[Key]          VARCHAR(30), "
         ls_Sql &= "[Value]        VARCHAR(255))"

         ' Create table in database
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aRpItem table "

         ls_Sql = "CREATE TABLE aRpItem "
         ls_Sql &= "(Id               INT IDENTITY PRIMARY KEY, "
         ' RpIdentifier and IdItem are SMALLINT here, limiting them to -32,768 through 32,767,
         ' while aRpController stores Identifier and aExAccount stores IdItem as INT.
         ls_Sql &= "RpIdentifier      SMALLINT, "
         ls_Sql &= "Family            TINYINT, "
         ls_Sql &= "IdItem            SMALLINT, "
         ls_Sql &= "LinNumber         TINYINT, "
         ls_Sql &= "ColNumber         SMALLINT)"

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ' Called only after aRpItem has been created, and before event 46 is raised.
         FillRpItem(ao_CNN)

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aRpBreakout table "

         ls_Sql = "CREATE TABLE aRpBreakout "
         ls_Sql &= "(Id               INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "Family            TINYINT, "
         ls_Sql &= "Identifier        SMALLINT, "
         ls_Sql &= "Breakout          TINYINT, "
         ls_Sql &= "ListPosition      TINYINT)"

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ' FillRpBreakout runs right after its table exists; event 47 follows its return.
         FillRpBreakout(ao_CNN)

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aRpFile table "

         ls_Sql = "CREATE TABLE aRpFile "
         ls_Sql &= "(Id               INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "RpIdentifier      SMALLINT, "
         ls_Sql &= "FileSpec          VARCHAR(255), "
         ls_Sql &= "RunSpec           VARCHAR(255), "
         ls_Sql &= "OptionHeading     BIT, "
         ls_Sql &= "OptionTotals      BIT, "
         ls_Sql &= "OptionQuotes      BIT, "
         ls_Sql &= "Delimiter         TINYINT,"
         ls_Sql &= "Advanced          BIT, "
         ls_Sql &= "OptionPassFile    BIT, "
         ls_Sql &= "OptionUseQuotes   BIT)"

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ' FillRpFile is the last report-related helper call; event 48 follows it.
         FillRpFile(ao_CNN)

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aRpStack table "

         ' aRpStack is created empty and is the parent of aRpStackItem, which cascades from it.
         ls_Sql = "CREATE TABLE aRpStack "
         ls_Sql &= "(Id              INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "Name             VARCHAR(25), "
         ls_Sql &= "Period           TINYINT, "
         ls_Sql &= "IncludeCover     BIT, "
         ls_Sql &= "CoverOptions     CHAR(2))"

         ' Create table in database
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aRpStackItem table "

         ls_Sql = "CREATE TABLE aRpStackItem "
         ls_Sql &= "(Id              INT IDENTITY PRIMARY KEY, "
         ' Deleting an aRpStack row removes all of its aRpStackItem rows through this cascade.
         ls_Sql &= "IdRpStack        INT REFERENCES aRpStack(Id) ON DELETE CASCADE, "
         ls_Sql &= "ListPosition     INT, "
         ls_Sql &= "Identifier       INT, "
         ls_Sql &= "JobType          TINYINT, "
         ls_Sql &= "State            VARCHAR(2), "
         ls_Sql &= "IdRef            INT, "
         ls_Sql &= "Style            TINYINT, "
         ls_Sql &= "Option1          INT)"

         ' Create table in database
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aPy table "

         ' Create Payroll master table (anchored to aEm)
         ls_Sql = "CREATE TABLE aPy "
         ' aPy cascades from aEm, so deleting an aEm row removes its aPy rows, those cascade to
         ' aPyInc, aPyLv, aPyDed, aPyDD and aPyJb, and aPyJb cascades to aPyJbInc, three levels
         ' down. IdDp and IdCkAct have no cascade, so aDp and aCkAct rows in use by aPy cannot be
         ' deleted.
         ls_Sql &= "(Id               INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "IdEm              INT REFERENCES aEm(Id) ON DELETE CASCADE, "
         ls_Sql &= "IdDp              INT REFERENCES aDp(Id), "
         ls_Sql &= "IdCkAct           INT REFERENCES aCkAct(Id), "
         ls_Sql &= "IdUser            INT, "
         ls_Sql &= "PayByJob          BIT, "
         ls_Sql &= "PayByTime         BIT, "
         ls_Sql &= "Status            TINYINT, "
         ls_Sql &= "PayDate           DATETIME, "
         ls_Sql &= "CheckNumber       INT, "
         ls_Sql &= "Cleared           BIT, "
         ls_Sql &= "GrossPay          DECIMAL(12,2), "
         ls_Sql &= "DDAmount          DECIMAL(12,2), "
         ls_Sql &= "NetPay            DECIMAL(12,2), "
         ls_Sql &= "BeginDate         DATETIME, "
         ls_Sql &= "EndDate           DATETIME, "
         ' DECIMAL(4,2) keeps two digits on each side of the point, so Weeks can hold at most
         ' 99.99.
         ls_Sql &= "Weeks             DECIMAL(4,2), "
         ls_Sql &= "Switches          CHAR(2), "
         ls_Sql &= "Frequency         SMALLINT)"

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aPyInc table "

         ls_Sql = "CREATE TABLE aPyInc "
         ls_Sql &= "(Id               INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "IdPy              INT REFERENCES aPy(Id) ON DELETE CASCADE, "
         ls_Sql &= "IdCoInc           INT REFERENCES aCoInc(Id), "
         ls_Sql &= "Calculation       SMALLINT, "
         ls_Sql &= "NonMonetary       BIT, "
         ' Hours uses four decimal places, so a value such as 7.3333 is stored as given.
         ls_Sql &= "Hours             DECIMAL(12,4), "
         ls_Sql &= "Rate              DECIMAL(12,6), "
         ls_Sql &= "Basis             DECIMAL(12,2), "
         ls_Sql &= "Amount            DECIMAL(12,2), "
         ls_Sql &= "Flags             CHAR(70))"

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aPyLv table "

         ls_Sql = "CREATE TABLE aPyLv "
         ls_Sql &= "(Id               INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "IdPy              INT REFERENCES aPy(Id) ON DELETE CASCADE, "
         ls_Sql &= "IdCoLv            INT REFERENCES aCoLv(Id), "
         ls_Sql &= "UseEarn           TINYINT, "
         ls_Sql &= "Calculation       SMALLINT, "
         ls_Sql &= "AnnualUpdate      TINYINT, "
         ls_Sql &= "BeginDate         DATETIME, "
         ls_Sql &= "EndDate           DATETIME, "
         ' Rate and Amount here use four decimal places, unlike the six-place rates and two-place
         ' amounts of the other aPy child tables.
         ls_Sql &= "Rate              DECIMAL(12,4), "
         ls_Sql &= "Amount            DECIMAL(12,4))"

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aPyDed table "

         ls_Sql = "CREATE TABLE aPyDed "
         ls_Sql &= "(Id               INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "IdPy              INT REFERENCES aPy(Id) ON DELETE CASCADE, "
         ls_Sql &= "IdCoDed           INT REFERENCES aCoDed(Id), "
         ls_Sql &= "Calculation       SMALLINT, "
         ' Pot and Wagebase appear only in this table among the aPy children; Pot is also present
         ' in aPaTax.
         ls_Sql &= "Pot               DECIMAL(12,2), "
         ls_Sql &= "Wagebase          DECIMAL(12,2), "
         ls_Sql &= "Rate              DECIMAL(12,6), "
         ls_Sql &= "Basis             DECIMAL(12,2), "
         ls_Sql &= "Amount            DECIMAL(12,2), "
         ls_Sql &= "MaritalStatus     TINYINT, "
         ls_Sql &= "ExemptionsA       SMALLINT, "
         ls_Sql &= "ExemptionsB       SMALLINT, "
         ls_Sql &= "Switches          CHAR(1), "
         ls_Sql &= "Flags             CHAR(70))"

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aPyDD table "

         ls_Sql = "CREATE TABLE aPyDD "
         ls_Sql &= "(Id               INT IDENTITY PRIMARY KEY, "
         ' aPyDD follows the aEmDD layout and adds Amount, Cleared and IsProcessed.
         ls_Sql &= "IdPy              INT REFERENCES aPy(Id) ON DELETE CASCADE, "
         ls_Sql &= "ListPosition      INT, "
         ls_Sql &= "BankACH           VARCHAR(9), "
         ls_Sql &= "Account           VARCHAR(17), "
         ls_Sql &= "Calculation       SMALLINT, "
         ls_Sql &= "Rate              DECIMAL(12,2), "
         ls_Sql &= "Amount            DECIMAL(12,2), "
         ls_Sql &= "TransactionCode   SMALLINT, "
         ls_Sql &= "Cleared           BIT, "
         ls_Sql &= "IsProcessed       BIT)"

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aPyJb table "

         ls_Sql = "CREATE TABLE aPyJb "
         ls_Sql &= "(Id               INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "IdPy              INT REFERENCES aPy(Id) ON DELETE CASCADE, "
         ' IdJ1, IdJ2 and IdJ3 are plain INT here, unlike in aEm and aRc where they reference aJ1
         ' to aJ3, so the engine accepts any integer and does not block deleting a row these
         ' columns point at.
         ls_Sql &= "IdJ1              INT, "
         ls_Sql &= "IdJ2              INT, "
         ls_Sql &= "IdJ3              INT)"

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aPyJbInc table "

         ls_Sql = "CREATE TABLE aPyJbInc "
         ls_Sql &= "(Id               INT IDENTITY PRIMARY KEY, "
         ' aPyJbInc hangs off aPyJb, so its rows go when their aPyJb row goes, including when the
         ' aPy or aEm row above it is deleted.
         ls_Sql &= "IdPyJb            INT REFERENCES aPyJb(Id) ON DELETE CASCADE, "
         ls_Sql &= "IdCoInc           INT REFERENCES aCoInc(Id), "
         ls_Sql &= "Calculation       SMALLINT, "
         ls_Sql &= "Hours             DECIMAL(12,4), "
         ls_Sql &= "Rate              DECIMAL(12,6), "
         ls_Sql &= "Amount            DECIMAL(12,2))"

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aPa table "

         ' Create Paycheck Listing master table
         ls_Sql = "CREATE TABLE aPa "
         ' aPa parallels aPy but references aRc instead of aEm, adds FormType and has no Weeks
         ' column; aPaCmp, aPaTax, aPaDD and aPaJb cascade from it the way the aPy child tables
         ' cascade from aPy.
         ls_Sql &= "(Id               INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "IdRc              INT REFERENCES aRc(Id) ON DELETE CASCADE, "
         ls_Sql &= "IdDp              INT REFERENCES aDp(Id), "
         ls_Sql &= "IdCkAct           INT REFERENCES aCkAct(Id), "
         ls_Sql &= "IdUser            INT, "
         ls_Sql &= "FormType          TINYINT, "
         ls_Sql &= "PayByJob          BIT, "
         ls_Sql &= "PayByTime         BIT, "
         ls_Sql &= "Status            TINYINT, "
         ls_Sql &= "PayDate           DATETIME, "
         ls_Sql &= "CheckNumber       INT, "
         ls_Sql &= "Cleared           BIT, "
         ls_Sql &= "GrossPay          DECIMAL(12,2), "
         ls_Sql &= "DDAmount          DECIMAL(12,2), "
         ls_Sql &= "NetPay            DECIMAL(12,2), "
         ls_Sql &= "BeginDate         DATETIME, "
         ls_Sql &= "EndDate           DATETIME, "
         ls_Sql &= "Switches          CHAR(2), "
         ls_Sql &= "Frequency         SMALLINT)"

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aPaCmp table "

         ls_Sql = "CREATE TABLE aPaCmp "
         ls_Sql &= "(Id               INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "IdPa              INT REFERENCES aPa(Id) ON DELETE CASCADE, "
         ' The company-level reference points to aCoCmp, where aPyInc points to aCoInc, and it has
         ' no cascade.
         ls_Sql &= "IdCoCmp           INT REFERENCES aCoCmp(Id), "
         ls_Sql &= "Calculation       SMALLINT, "
         ls_Sql &= "NonMonetary       BIT, "
         ls_Sql &= "Hours             DECIMAL(12,4), "
         ls_Sql &= "Rate              DECIMAL(12,6), "
         ls_Sql &= "Basis             DECIMAL(12,2), "
         ls_Sql &= "Amount            DECIMAL(12,2), "
         ls_Sql &= "Flags             CHAR(70))"

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aPaTax table "

         ls_Sql = "CREATE TABLE aPaTax "
         ls_Sql &= "(Id               INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "IdPa              INT REFERENCES aPa(Id) ON DELETE CASCADE, "
         ' aPaTax references aCoTax, mirroring how aRcTax relates to aRc, and keeps Cutoff
         ' alongside Pot.
         ls_Sql &= "IdCoTax           INT REFERENCES aCoTax(Id), "
         ls_Sql &= "Calculation       SMALLINT, "
         ls_Sql &= "Pot               DECIMAL(12,2), "
         ls_Sql &= "Rate              DECIMAL(12,6), "
         ls_Sql &= "Basis             DECIMAL(12,2), "
         ls_Sql &= "Amount            DECIMAL(12,2), "
         ls_Sql &= "MaritalStatus     TINYINT, "
         ls_Sql &= "ExemptionsA       SMALLINT, "
         ls_Sql &= "ExemptionsB       SMALLINT, "
         ls_Sql &= "Switches          CHAR(1), "
         ls_Sql &= "Cutoff            DECIMAL(12,2))"

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aPaDD table "

         ls_Sql = "CREATE TABLE aPaDD "
         ls_Sql &= "(Id               INT IDENTITY PRIMARY KEY, "
         ' aPaDD repeats the aPyDD layout with IdPa in place of IdPy.
         ls_Sql &= "IdPa              INT REFERENCES aPa(Id) ON DELETE CASCADE, "
         ls_Sql &= "ListPosition      INT, "
         ls_Sql &= "BankACH           VARCHAR(9), "
         ls_Sql &= "Account           VARCHAR(17), "
         ls_Sql &= "Calculation       SMALLINT, "
         ls_Sql &= "Rate              DECIMAL(12,2), "
         ls_Sql &= "Amount            DECIMAL(12,2), "
         ls_Sql &= "TransactionCode   SMALLINT, "
         ls_Sql &= "Cleared           BIT, "
         ls_Sql &= "IsProcessed       BIT)"

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aPaJb table "

         ls_Sql = "CREATE TABLE aPaJb "
         ls_Sql &= "(Id               INT IDENTITY PRIMARY KEY, "
         ' As in aPyJb, IdJ1 to IdJ3 are plain INT columns with no REFERENCES clause.
         ls_Sql &= "IdPa              INT REFERENCES aPa(Id) ON DELETE CASCADE, "
         ls_Sql &= "IdJ1              INT, "
         ls_Sql &= "IdJ2              INT, "
         ls_Sql &= "IdJ3              INT)"

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aPaJbCmp table "

         ls_Sql = "CREATE TABLE aPaJbCmp "
         ls_Sql &= "(Id               INT IDENTITY PRIMARY KEY, "
         ' aPaJbCmp cascades from aPaJb and references aCoCmp without a cascade.
         ls_Sql &= "IdPaJb            INT REFERENCES aPaJb(Id) ON DELETE CASCADE, "
         ls_Sql &= "IdCoCmp           INT REFERENCES aCoCmp(Id), "
         ls_Sql &= "Calculation       SMALLINT, "
         ls_Sql &= "Hours             DECIMAL(12,4), "
         ls_Sql &= "Rate              DECIMAL(12,6), "
         ls_Sql &= "Amount            DECIMAL(12,2))"

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aPmt/aPmtLine tables "

         ' Create Payment Master Table
         ls_Sql = "CREATE TABLE aPmt "
         ' aPmt references aCoDpo and aCkAct without a cascade, so rows of either table in use by
         ' a payment cannot be deleted; aPmtLine cascades from aPmt.
         ls_Sql &= "(Id               INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "IdCoDpo           INT REFERENCES aCoDpo(Id), "
         ls_Sql &= "IdCkAct           INT REFERENCES aCkAct(Id), "
         ls_Sql &= "Status            TINYINT, "
         ls_Sql &= "MonthApply        TINYINT, "
         ls_Sql &= "QuarterApply      TINYINT, "
         ls_Sql &= "DateOfPayment     DATETIME, "
         ls_Sql &= "CheckNumber       INT, "
         ls_Sql &= "ApplyAmount       DECIMAL(12,2), "
         ls_Sql &= "PaymentAmount     DECIMAL(12,2), "
         ls_Sql &= "Cleared           BIT, "
         ls_Sql &= "DDIsActive        BIT, "
         ls_Sql &= "DDBankACH         VARCHAR(9), "
         ls_Sql &= "DDAccount         VARCHAR(17), "
         ls_Sql &= "DDTransactionCode SMALLINT, "
         ls_Sql &= "DDAmount          DECIMAL(12,2), "
         ls_Sql &= "DDCleared         BIT, "
         ls_Sql &= "DDIsProcessed     BIT, "
         ls_Sql &= "EFTPSIsActive     BIT, "
         ls_Sql &= "EFTPSNumber       VARCHAR(17), "
         ls_Sql &= "EFTPSAmount       DECIMAL(12,2), "
         ls_Sql &= "EFTPSCleared      BIT, "
         ls_Sql &= "Switches          CHAR(2))"

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

         ls_Sql = "CREATE TABLE aPmtLine "
         ls_Sql &= "(Id               INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "IdPmt             INT REFERENCES aPmt(Id) ON DELETE CASCADE, "
         ' IdCoDpoLine has no cascade, so deleting an aCoDpo row, which cascades to its lines, is
         ' refused while any aPmtLine row points at one of those lines.
         ls_Sql &= "IdCoDpoLine       INT REFERENCES aCoDpoLine(Id), "
         ls_Sql &= "ApplyToLiability  BIT, "
         ls_Sql &= "IsRefund          BIT, "
         ls_Sql &= "DebitOrCredit     TINYINT, "
         ls_Sql &= "Amount            DECIMAL(12,2))"

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aExAccount table "

         ' aExAccount declares no REFERENCES at all: IdItem, IdDp and IdJ1 to IdJ3 are plain INT
         ' values that the engine does not check.
         ls_Sql = "CREATE TABLE aExAccount "
         ls_Sql &= "(Id                INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "Identifier         INT, "
         ls_Sql &= "Category           INT, "
         ls_Sql &= "Family             INT, "
         ls_Sql &= "IdItem             INT, "
         ls_Sql &= "Account            VARCHAR(100), "
         ls_Sql &= "IdDp               INT, "
         ls_Sql &= "IdJ1               INT, "
         ls_Sql &= "IdJ2               INT, "
         ls_Sql &= "IdJ3               INT)"

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aTm table "

         ls_Sql = "CREATE TABLE aTm "
         ls_Sql &= "(Id                INT IDENTITY PRIMARY KEY, "
         ' IdEm, IdPy, IdCoInc, IdDp and IdJ1 to IdJ3 are all plain INT, so nothing cascades into
         ' aTm: deleting an aEm or aPy row leaves its aTm rows in place.
         ls_Sql &= "IdEm               INT, "
         ls_Sql &= "IdPy               INT, "
         ls_Sql &= "IdCoInc            INT, "
         ls_Sql &= "IncType            INT, "
         ls_Sql &= "EntryMode          INT, "
         ls_Sql &= "Status             INT, "
         ls_Sql &= "PunchIn            DATETIME, "
         ls_Sql &= "PunchOut           DATETIME, "
         ls_Sql &= "Hours              DECIMAL(12,4), "
         ls_Sql &= "Rate               DECIMAL(12,6), "
         ls_Sql &= "IdDp               INT, "
         ls_Sql &= "IdJ1               INT, "
         ls_Sql &= "IdJ2               INT, "
         ls_Sql &= "IdJ3               INT)"

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aProject table "

         ls_Sql = "CREATE TABLE aProject "
         ls_Sql &= "(Id                   INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "ListPosition          INT, "
         ls_Sql &= "Contractor            INT, "
         ls_Sql &= "Title                 VARCHAR(40), "
         ls_Sql &= "Location              VARCHAR(40), "
         ls_Sql &= "Contract              VARCHAR(40), "
         ls_Sql &= "Records               INT, "
         ls_Sql &= "IdDpJb                INT, "
         ls_Sql &= "WorkClass             INT, "
         ls_Sql &= "IncludeRace           BIT, "
         ls_Sql &= "IncludeSex            BIT, "
         ' IdCoDed_1 and IdCoDed_2 are plain INT, not references to aCoDed, so the engine does not
         ' check them.
         ls_Sql &= "IdCoDed_1             INT, "
         ls_Sql &= "IdCoDed_2             INT, "
         ls_Sql &= "IncludeDedList        BIT, "
         ls_Sql &= "LastPayroll           INT, "
         ls_Sql &= "IncludeCertification  BIT, "
         ls_Sql &= "FringeProgram         BIT, "
         ls_Sql &= "FringeCash            BIT, "
         ls_Sql &= "SignatoryName         VARCHAR(30), "
         ls_Sql &= "SignatoryTitle        VARCHAR(30))"

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aCoInvItemSetup table "

         ' aCoInvItemSetup has the aInvoiceItem column list minus IdInvoice, Title and Qty_Count;
         ' it is created empty.
         ls_Sql = "CREATE TABLE aCoInvItemSetup "
         ls_Sql &= "(Id             INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "IdMaster        INT, "
         ls_Sql &= "KeyWord         VARCHAR(166), "
         ls_Sql &= "ListPosition    INT, "
         ls_Sql &= "Calc            INT, "
         ls_Sql &= "Rate            DECIMAL(12,6), "
         ls_Sql &= "Amount          DECIMAL(12,2), "
         ls_Sql &= "FixedCount      DECIMAL(12,4), "
         ls_Sql &= "UseFixedAmt     BIT, "
         ls_Sql &= "PrintZero       BIT, "
         ls_Sql &= "PrintCount      BIT, "
         ls_Sql &= "PrintRate       BIT, "
         ls_Sql &= "ApplyNeg        BIT, "
         ' The space before the comma in "BIT ," is harmless to the parser.
         ls_Sql &= "EditTitle       BIT , "
         ls_Sql &= "NoEffectTtl     BIT) "

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aInvoice table "
         ' aInvoice has to exist before aInvoiceItem, which references it.
         ls_Sql = "CREATE TABLE aInvoice "
         ls_Sql &= "(Id                INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "Status             TINYINT, "
         ls_Sql &= "InvoiceNumber      VARCHAR(80), "
         ls_Sql &= "AddSuffix          VARCHAR(166), "
         ls_Sql &= "InvNumeric         INT, "
         ls_Sql &= "InvoiceDate        DATETIME, "
         ls_Sql &= "InvBeginDate       DATETIME, "
         ls_Sql &= "InvEndDate         DATETIME, "
         ls_Sql &= "InvSysDate         DATETIME, "
         ls_Sql &= "IncludeMemo        BIT, "
         ls_Sql &= "NoNoteInv          VARCHAR(255), "
         ls_Sql &= "InvMemo            VARCHAR(255), "
         ls_Sql &= "InvMemoOpt         INT, "
         ls_Sql &= "IncludeTerms       BIT, "
         ls_Sql &= "InvTerms           VARCHAR(255), "
         ls_Sql &= "InvTermsOpt        INT, "
         ls_Sql &= "InvTotal           DECIMAL(12,2), "
         ls_Sql &= "BalForward         BIT, "
         ls_Sql &= "UseDefMemo         BIT, "
         ls_Sql &= "UseDefTerms        BIT, "
         ls_Sql &= "ShowRateQtyCol     BIT, "
         ls_Sql &= "PrintCoNum         BIT, "
         ls_Sql &= "PrintAlterInfo     BIT, "
         ls_Sql &= "PrintBasic         BIT) "

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aAddSuffix table "

         ' SuffixItem is VARCHAR(166), the same width as aInvoice.AddSuffix, so a stored suffix
         ' fits that column without being cut short.
         ls_Sql = "CREATE TABLE aAddSuffix "
         ls_Sql &= "(Id                INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "SuffixItem         VARCHAR(166), "
         ls_Sql &= "ListPosition    INT) "

         ' Create table in database
         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ' Put default suffixes into database
         FillAddSuffix(ao_CNN)

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aInvoiceItem table "

         ls_Sql = "CREATE TABLE aInvoiceItem "
         ls_Sql &= "(Id             INT IDENTITY PRIMARY KEY, "
         ' IdInvoice carries no ON DELETE clause, so an aInvoice row cannot be deleted while any
         ' aInvoiceItem row points at it; its items must be removed first.
         ls_Sql &= "IdInvoice       INT REFERENCES aInvoice(Id), "
         ls_Sql &= "IdMaster        INT, "
         ls_Sql &= "KeyWord         VARCHAR(166), "
         ls_Sql &= "ListPosition    INT, "
         ls_Sql &= "Title           VARCHAR(166), "
         ls_Sql &= "Qty_Count       DECIMAL(12,4), "
         ls_Sql &= "Calc            INT, "
         ls_Sql &= "Rate            DECIMAL(12,6), "
         ls_Sql &= "Amount          DECIMAL(12,2), "
         ls_Sql &= "FixedCount      DECIMAL(12,4), "
         ls_Sql &= "UseFixedAmt     BIT, "
         ls_Sql &= "PrintZero       BIT, "
         ls_Sql &= "PrintCount      BIT, "
         ls_Sql &= "PrintRate       BIT, "
         ls_Sql &= "ApplyNeg        BIT, "
         ls_Sql &= "EditTitle       BIT , "
         ls_Sql &= "NoEffectTtl     BIT) "

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region

#Region " Create aCoInvOpt table "

         ' aCoInvOpt shares IncludeMemo, InvMemo, InvMemoOpt, IncludeTerms, InvTerms, InvTermsOpt,
         ' PrintCoNum, PrintBasic and PrintAlterInfo with aInvoice.
         ls_Sql = "CREATE TABLE aCoInvOpt "
         ls_Sql &= "(Id                INT IDENTITY PRIMARY KEY, "
         ls_Sql &= "CoStatus           INT, "
         ls_Sql &= "IncludeMemo        BIT, "
         ls_Sql &= "InvMemo            VARCHAR(255), "
         ls_Sql &= "InvMemoOpt         INT, "
         ls_Sql &= "IncludeTerms       BIT, "
         ls_Sql &= "InvTerms           VARCHAR(255), "
         ls_Sql &= "InvTermsOpt        INT, "
         ls_Sql &= "EMailAddress1      VARCHAR(255), "
         ls_Sql &= "EMailAddress2      VARCHAR(255), "
         ls_Sql &= "IncCoEmail         BIT, "
         ls_Sql &= "DPDSymbol          VARCHAR(1) , "
         ls_Sql &= "ClientName         VARCHAR(166), "
         ls_Sql &= "ClientNumber       VARCHAR(80), "
         ls_Sql &= "Street1            VARCHAR(255), "
         ls_Sql &= "Street2            VARCHAR(255), "
         ls_Sql &= "City               VARCHAR(80), "
         ls_Sql &= "State              VARCHAR(20), "
         ls_Sql &= "PostalCode         VARCHAR(20), "
         ls_Sql &= "ReminderNote       VARCHAR(255), "
         ls_Sql &= "DPDNote            VARCHAR(90), "
         ls_Sql &= "TrnNoteDate        DATETIME, "
         ls_Sql &= "EHFile             VARCHAR(255), "
         ls_Sql &= "InvSort            INT, "
         ls_Sql &= "BalForwardId       INT, "
         ls_Sql &= "CompanyNumber      VARCHAR(80), "
         ls_Sql &= "SurSymbol          VARCHAR(1), "
         ls_Sql &= "ESubject           INT, "
         ls_Sql &= "ESubMsg            VARCHAR(166), "
         ls_Sql &= "GlbNumUse          INT, "
         ls_Sql &= "UseLSuffix         BIT, "
         ls_Sql &= "UseSerBur          BIT, "
         ls_Sql &= "UseDPD        BIT, "
         ls_Sql &= "UseEHFile          BIT, "
         ls_Sql &= "PrintCoNum         BIT, "
         ls_Sql &= "PrintBasic         BIT, "
         ls_Sql &= "PrintAlterInfo     BIT, "
         ls_Sql &= "ROModInv           BIT, "
         ls_Sql &= "ROPreQty           BIT, "
         ls_Sql &= "ROInvDate          BIT, "
         ls_Sql &= "ROInvGrid          BIT, "
         ls_Sql &= "ROInvNum           BIT, "
         ls_Sql &= "ROTermsMemo        BIT, "
         ls_Sql &= "RFCount            BIT, "
         ls_Sql &= "UseMasterOnly          BIT, "
         ls_Sql &= "OntheFly           BIT) "

         lo_Cmd.CommandText = ls_Sql
         lo_Cmd.ExecuteNonQuery()

         ' Put default settings into database
         FillCoInvOpt(ao_CNN)

         ' Event 73 is the final raise; a handler that has seen it knows FillCoInvOpt has returned
         ' and only the True result remains.
         ln_WayPoint += 1
         RaiseEvent WayPoint(ln_WayPoint)

#End Region


         ' True is reached only when every CREATE, every inline INSERT and every Fill helper call
         ' has completed without throwing.
         Return True

      Catch ex As Exception
         ' The full exception text, stack trace included, goes to a modal message box and the
         ' caller receives only False. Tables and rows created before the failure stay in the
         ' database, so a second run against it throws at the first CREATE TABLE, because
         ' aCoSetting already exists.
         MsgBox(ex.ToString)
         Return False
      Finally
         ' Restores the default cursor on both the success and the failure path, since a Finally
         ' block runs after either Return.
         System.Windows.Forms.Cursor.Current = Cursors.Default
      End Try

   End Function

#End Region


#End Region


End Class
