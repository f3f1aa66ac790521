''' <summary>
''' Handler of cDbCompany's WayPoint event: ai_Data is the step the database creation has just
''' reached (the forms that create a company move their progress meter to it).
''' </summary>
Public Delegate Sub WayPointEventHandler(ByVal ai_Data As Integer)
