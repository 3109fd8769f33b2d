''' <summary>
''' One recurring transaction, defined by a start date and a frequency, with an optional end date
''' and payment count. Exceptions move or change single occurrences. Because the class is
''' serializable, mExceptions is part of the serialized form.
''' </summary>
<Serializable()> Public Class RegularTransSeries

	' To create a regular transaction, you must define its start date and
	' frequency - you may also supply the number of payments - if you
	' don't then the transaction will always go ahead.

	' Simple Example 1 - Daily transaction i.e. Newsaper = 60p
	' Example 2 - every second day => freqid = Daily; Frequency = 2; start date = an even number days after your first newsaper perchase
	' Example 3 - Monthly debit - most of above - Old retired accounting magazine


	'  You can define how far the program "looks ahead" to see if a transaction is
	'scheduled - The actual future transaction may be yesterday's, today's or somewhere in
	'the future.


	' A non-classed error message
	Private mErrorMessage As String = ""		' The message sent to the users


	' Class's Private variables
	Private mErrorFound As Boolean = False		' Flags if an error has been found
	Private mRegularTransSeriesID As Integer	' The ID to identify this transaction, also the Primary Key
	Private mAccountID As Integer					' The account owning the transaction
	Private mCategoryID As Integer = 0			' The Category for the transaction
	Private mStartDate As Date = Now			' The date the transaction was first made
	''' <summary>
	''' The year 999 marks "nothing calculated yet". CalculateFutureTransVars treats any
	''' LastCalcDate more than 50 years old the same way.
	''' </summary>
	Private mLastCalcDate As Date = DateValue("1/1/999")	' When calculateing the date of the last transaction
	''' <summary>
	''' The year 3001 acts as "no end date", the same fallback CalculateFutureTransVars uses.
	''' </summary>
	Private mEndDate As Date = DateValue("1/1/3001")
	Private mComment As String = ""				' The comment provided for the transaction
	''' <summary>
	''' Zero means no limit, because only values above 0 are checked.
	''' </summary>
	Private mNumPayments As Integer = 0			' The maximum number of payements to be made
	Private mFrequencyID As Byte = Freq.Monthly		' But into 3 fields - interval, period and indicating whether to take numbers from the
	Private mAmount As Decimal = 0.0			' The Amount of all the transactions in the series (assume that all are the same)
	Private mAutoEntryDays As Integer = -1		' The maximum days the program should wait before asking to enter this series
	' of they have not yet been entered

	' Other private variables
	Private mExceptions As New RegularTransIndColl()	' A collection of the exceptions for this series


	' Protected constants
	Private Const COMMENT_MIN As Integer = 0			' Because of the way these regular transactions are stored in the 
	Private Const COMMENT_MAX As Integer = 255
	ReadOnly Property MaximumCommentSize() As Integer
		Get
			Return COMMENT_MAX
		End Get
	End Property


	' Constructors
	Public Sub New()
		' Look at the defaults above
		mFutureTransDate = DateValue("1/1/999")
	End Sub
	Public Sub New(ByVal aRegularTransSeriesID As Integer, _
			ByVal aAccountID As Integer, _
			ByVal aCategoryID As Integer, _
			ByVal aStartDate As Date, _
			ByVal aEndDate As Date, _
			ByVal aLastCalcDate As Date, _
			ByVal aComment As String, _
			ByVal aNumPayments As Integer, _
			ByVal aFrequencyID As Freq, _
			ByVal aAmount As Decimal, _
			ByVal aAutoEntryDays As Integer)
		mFutureTransDate = DateValue("1/1/999")
		mRegularTransSeriesID = aRegularTransSeriesID
		mAccountID = aAccountID
		mCategoryID = aCategoryID
		mStartDate = aStartDate
		mEndDate = aEndDate
		mLastCalcDate = aLastCalcDate
		mComment = aComment
		mNumPayments = aNumPayments
		mFrequencyID = aFrequencyID
		mAmount = aAmount
		mAutoEntryDays = aAutoEntryDays
	End Sub


	' Properties
	ReadOnly Property ErrorMessage() As String
		Get
			' Return the error message
			ErrorMessage = mErrorMessage
		End Get
	End Property
	''' <summary>
	''' Every setter clears this flag and only the Comment setter can raise it, so the flag reflects
	''' only the most recent assignment.
	''' </summary>
	ReadOnly Property ErrorFound() As Boolean
		Get
			' Return an indication that this error is found - Particularly useful when we are
			' checking each of the transactions
			ErrorFound = mErrorFound
		End Get
	End Property


	Public Property RegularTransSeriesID() As Integer
		Get
			' Return the serial no
			RegularTransSeriesID = mRegularTransSeriesID
		End Get
		Set(ByVal Value As Integer)
			' Set the serial no
			mRegularTransSeriesID = Value
			mErrorFound = False
		End Set
	End Property
	Public Property AccountID() As Integer
		Get
			' Return which account this transaction belongs to
			AccountID = mAccountID
		End Get
		Set(ByVal Value As Integer)
			' Set which account this transaction belongs to
			mAccountID = Value
			mErrorFound = False
		End Set
	End Property
	Public Property CategoryID() As Integer
		Get
			' Return the category
			CategoryID = mCategoryID
		End Get
		Set(ByVal Value As Integer)
			mCategoryID = Value
			mErrorFound = False
		End Set
	End Property
	Public Property StartDate() As Date
		Get
			' Return the start date
			StartDate = mStartDate
		End Get
		Set(ByVal Value As Date)
			' Set the start date
			mStartDate = Value
			mErrorFound = False
		End Set
	End Property
	Public Property LastCalcDate() As Date
		Get
			' Return the last date a transaction was calculated
			LastCalcDate = mLastCalcDate
		End Get
		Set(ByVal Value As Date)
			' Set the last date
			mLastCalcDate = Value
			mErrorFound = False
		End Set
	End Property
	Public Property EndDate() As Date
		Get
			' Return the end date
			EndDate = mEndDate
		End Get
		Set(ByVal Value As Date)
			' Set the end date
			mEndDate = Value
			mErrorFound = False
		End Set
	End Property
	''' <summary>
	''' An invalid comment leaves mComment unchanged and sets ErrorFound and ErrorMessage. With
	''' COMMENT_MIN at 0, only the upper limit can fail.
	''' </summary>
	Public Property Comment() As String
		' Purpose: To return the comment for this transaction

		Get
			' Return the comment
			Comment = mComment
		End Get
		Set(ByVal Value As String)
			' Purpose: To assign the comment (if it is valid) for this transaction
			mErrorFound = True
			' Validate the comment being changed
			If Value.Length < COMMENT_MIN Then
				' If the comment being entered is not long enough
				mErrorMessage = "Comment too short"
				Exit Property
			ElseIf Value.Length > COMMENT_MAX Then
				' If the comment being entered is too long
				mErrorMessage = "Comment too long"
				Exit Property
			Else
				' This name is a valid name
				mComment = Value
				mErrorFound = False
			End If

		End Set
	End Property
	Public Property NumPayments() As Integer
		Get
			' Return the total number of payments
			NumPayments = mNumPayments
		End Get
		Set(ByVal Value As Integer)
			' Set the number of payments
			mNumPayments = Value
			mErrorFound = False
		End Set
	End Property
	Public Property FrequencyID() As Byte
		Get
			' Return the type of frequency, e.g. daily, weekly, monthly, annualy
			FrequencyID = mFrequencyID
		End Get
		Set(ByVal Value As Byte)
			mFrequencyID = Value
			mErrorFound = False
		End Set
	End Property
	Public Property Amount() As Decimal
		Get
			' Return the amount of transactions in this series
			Amount = mAmount
		End Get
		Set(ByVal Value As Decimal)
			' Set the amount of transactions in this series
			mAmount = Value
			mErrorFound = False
		End Set
	End Property
	Public Property AutoEntryDays() As Integer
		Get
			' Return the number of days the program waits before asking to enter this transaction - even
			' if it is predated
			AutoEntryDays = mAutoEntryDays
		End Get
		Set(ByVal Value As Integer)
			' Set the number of days the program waits before asking to enter this transaction - even
			' if it is predated
			mAutoEntryDays = Value
			mErrorFound = False
		End Set
	End Property
	''' <summary>
	''' True only when the end date is more than 200 days after today. Today plus 200 days gives
	''' False, and today plus 201 gives True.
	''' </summary>
	Public ReadOnly Property isValidEndDate() As Boolean
		Get
			Return (DateDiff(DateInterval.Day, Now.Date, mEndDate.Date) > 200)
		End Get
	End Property
	Public ReadOnly Property ExceptionsCollection() As RegularTransIndColl
		Get
			Return mExceptions
		End Get
	End Property
	Default Public ReadOnly Property Exception(ByVal index As Integer) As RegularTransInd
		Get
			Return mExceptions(index)
		End Get
	End Property
	Public ReadOnly Property NumExceptions() As Integer
		Get
			Return mExceptions.Count
		End Get
	End Property



	' Methods
	Public Sub AddEditException( _
			ByVal aRegularTrandIndID As Integer, _
			ByVal aRegularTransSeriesID As Integer, _
			ByVal aAccountID As Integer, _
			ByVal aCategoryID As Integer, _
			ByVal aNewDate As Date, _
			ByVal aReplacedDate As Date, _
			ByVal aComment As String, _
			ByVal aAmount As Decimal)
		' The new exception gets the caller's series ID.
		Dim oRegularTransInd As New RegularTransInd(aRegularTrandIndID, aRegularTransSeriesID, aAccountID, aCategoryID, aNewDate, aReplacedDate, aComment, aAmount)
		Call AddEditException(oRegularTransInd)
	End Sub
	Public Sub AddEditException(ByVal aException As RegularTransInd)
		mExceptions.AddEditException(aException)
	End Sub

	''' <summary>
	''' iTrans picks the nth occurrence after the last calculated date, where 1 is the next one. On
	''' False the Future fields keep their earlier values, except FutureIndID, which is always
	''' updated.
	''' </summary>
	Public Function CalculateFutureTransVars(ByVal IgnoreExceptions As Boolean, Optional ByVal iTrans As Integer = 1) As Boolean
		' This function tests whether a transaction should take place, and calculates some vars if it should occur.

		Dim dNextTrans As Date ' The next transaction date
		Dim iInterval As DateInterval
		Dim iValue As Integer
		Dim dActualLastTrans As Date
		Dim iTransCount As Integer
		Dim iValueCount As Integer
		Dim TransOK As Boolean = True

		If mFrequencyID <= 0 Then Return False

		' Get the interval and the interval value from the frequency record
		iInterval = GlobalObj.Frequencies(Format(mFrequencyID)).DateInt
		iValue = GlobalObj.Frequencies(Format(mFrequencyID)).IntervalValue
		' An IntervalValue of 0 is treated as 1 so the stepping loop below always advances.
		If iValue = 0 Then iValue = 1

		' Initialise the dActualLastTrans date.
		If IsNothing(mLastCalcDate) Then
			' Should never happen, but just in case -
			' we start from the year 999 so that no
			' transaction date is missed.
			dActualLastTrans = DateValue("1/1/999")
		ElseIf (Now.Year - mLastCalcDate.Year) > 50 Then
			' LastCalcDate is 50 years before current year
			dActualLastTrans = DateValue("1/1/999")
		Else
			' For a simple few years, then the actual date is used.
			dActualLastTrans = mLastCalcDate
		End If

		' Use the start date of this regular transaction
		' to create transaction days from and
		' work out the next possible transaction day from
		' that date
		dNextTrans = mStartDate
		' Each occurrence is computed as StartDate plus k steps, never by stepping from the
		' previous date, so month ends do not drift. Monthly from 31 Jan gives 28 or 29 Feb, then
		' 31 Mar rather than 28 Mar. A start date later than the last calculated date is itself
		' the first occurrence.
		For iTransCount = 1 To iTrans
			iValueCount = 1
			While dNextTrans.Date <= dActualLastTrans.Date
				dNextTrans = DateAdd(iInterval, iValue * iValueCount, mStartDate)
				iValueCount = iValueCount + 1
			End While
			dActualLastTrans = dNextTrans
		Next

		' Check if the dNextDate has been replaced by another date
		' First find the ID of the replacement date (if applicable)
		If IgnoreExceptions Then
			mFutureIndID = 0
		Else
			' The lookup uses the series held in GlobalObj under this ID, while the matching
			' exception is read from this instance's mExceptions. Both must therefore hold the
			' same exceptions.
			mFutureIndID = GlobalObj.RegularTransSeries(Format(mRegularTransSeriesID)).ExceptionIDOfReplacedDate(dNextTrans)
		End If
		' Only the final occurrence is swapped for the exception's NewDate. The stepping above
		' uses scheduled dates, so moving one payment does not shift the ones after it.
		If mFutureIndID > 0 Then dNextTrans = mExceptions(Format(mFutureIndID)).NewDate


		'Establish whether this transaction is scheduled to happen
		Dim dMaxValueDate, dLastScheduledDate As Date
		' This is occurrence number NumPayments. Monthly from 15 Jan with 3 payments ends on 15
		' Mar.
		If mNumPayments > 0 Then dLastScheduledDate = DateAdd(iInterval, iValue * (mNumPayments - 1), mStartDate)

		dMaxValueDate = DateValue("1/1/3001")
		If Not IsNothing(mEndDate) Then dMaxValueDate = mEndDate
		' An end date before 1900, such as an unset Date, is treated as no end date.
		If dMaxValueDate.Year < 1900 Then dMaxValueDate = DateValue("1/1/3001")
		If mFrequencyID = Freq.OneOff And (dNextTrans.Date <> mStartDate.Date) Then	' If it is a one-only occurence and a one-only has already been
			' entered, it shouldn't happen again.
			TransOK = False
		ElseIf dNextTrans.Date <= mLastCalcDate.Date Then ' Check that the next trans date is after the last calc date
			TransOK = False
		ElseIf dNextTrans.Date > dMaxValueDate.Date Then ' Check that that the next trans date is before the max end date given to the regular transaction
			TransOK = False
		ElseIf mNumPayments > 0 Then ' If there is a maximum no of payments,
			If dNextTrans.Date > dLastScheduledDate.Date Then	' If the next transaction will happen after the last payment is due
				TransOK = False
			End If
		End If

		' Update all the vars to do with upcoming transactions - if there are any
		If TransOK Then
			mFutureTransDate = dNextTrans
			' For a replaced occurrence, the exception supplies the account, category, comment and
			' amount. FutureTransDate is set in both cases.
			If mFutureIndID > 0 Then
				' If there is an exception, use that
				With mExceptions(Format(mFutureIndID))
					mFutureAccountID = .AccountID
					mFutureCategoryID = .CategoryID
					mFutureComment = .Comment
					mFutureAmount = .Amount
				End With
			Else
				' Otherwise use the standard amounts
				mFutureAccountID = mAccountID
				mFutureCategoryID = mCategoryID
				mFutureComment = mComment
				mFutureAmount = mAmount
			End If
		End If

		Return TransOK

	End Function
	ReadOnly Property FutureTransDate() As Date
		Get
			Return mFutureTransDate
		End Get
	End Property
	ReadOnly Property FutureIndID() As Integer
		Get
			Return mFutureIndID
		End Get
	End Property
	ReadOnly Property FutureAccountID() As Integer
		Get
			Return mFutureAccountID
		End Get
	End Property
	ReadOnly Property FutureCategoryID() As Integer
		Get
			Return mFutureCategoryID
		End Get
	End Property
	ReadOnly Property FutureComment() As String
		Get
			Return mFutureComment
		End Get
	End Property
	ReadOnly Property FutureAmount() As Decimal
		Get
			Return mFutureAmount
		End Get
	End Property


	Private mFutureTransDate As Date ' The date of the next possible transaction
	Private mFutureIndID As Integer
	Private mFutureAccountID As Integer
	Private mFutureCategoryID As Integer
	Private mFutureComment As String
	Private mFutureAmount As Decimal
	''' <summary>
	''' The loop runs while iCount &lt;= MaxNumDates, so up to MaxNumDates + 1 dates are returned,
	''' which is 41 by default. The result is Nothing when no occurrence is due. Every call
	''' overwrites the Future fields.
	''' </summary>
	Public Function FutureDatesArray(ByVal IgnoreExceptions As Boolean, Optional ByVal MaxNumDates As Integer = 40) As Array
		' Returns an array of future datesth. All Date values are string values and have NO LEEADING ZEROS.
		Dim iCount As Integer = 0
		Dim bFinished As Boolean = False
		Dim iFutureDates() As String

		' Add the dates into the array if necessary
		While (Not bFinished) And (iCount <= MaxNumDates)
			If Not CalculateFutureTransVars(IgnoreExceptions, (iCount + 1)) Then
				bFinished = True
			Else
				ReDim Preserve iFutureDates(iCount)
				iFutureDates(iCount) = mFutureTransDate.ToShortDateString
				iCount = iCount + 1
			End If
		End While

		Return iFutureDates

	End Function
	''' <summary>
	''' The result is Nothing when no occurrence is due. Each step overwrites the Future fields.
	''' </summary>
	Public Function FutureDatesArray(ByVal IgnoreExceptions As Boolean, ByVal aDate As Date) As Array
		' Returns an array of future datesth up to a given date. All Date values are string values and have NO LEEADING ZEROS.

		Dim iCount As Integer = 0
		Dim bFinished As Boolean = False
		Dim iFutureDates() As String
		Dim dCalcDate As Date

		dCalcDate = DateValue("1/1/1900").Date


		' Add the dates into the array if necessary
		While (Not bFinished) And (dCalcDate <= aDate)
			If Not CalculateFutureTransVars(IgnoreExceptions, (iCount + 1)) Then
				bFinished = True
			ElseIf mFutureTransDate.Date <= aDate.Date Then
				ReDim Preserve iFutureDates(iCount)
				iFutureDates(iCount) = mFutureTransDate.ToShortDateString
				iCount = iCount + 1
			Else
				bFinished = True
			End If
		End While

		Return iFutureDates

	End Function
	''' <summary>
	''' Returns the RegularTransIndID, not the list position, of the first exception whose
	''' ReplacedDate falls on the same day. A non-zero aRegularTransIndID skips that exception so an
	''' edit can check for clashes with the others. Since 0 means not found, IDs must be positive.
	''' </summary>
	Public Function ExceptionIDOfReplacedDate(ByVal aDateToSearch As Date, Optional ByVal aRegularTransIndID As Integer = 0) As Integer
		' Purpose: To return the index number the exception which replaced the original transaction date.

		For i As Integer = 0 To (NumExceptions - 1)
			With Me.Exception(i)
				' If the the current index is not the same as the parameter aRegularTransIndID
				If (aRegularTransIndID = 0) Or (Not aRegularTransIndID = .RegularTransIndID) Then
					' If the replaced date of the current index matches the parameter aDateToSearch
					If aDateToSearch.Date = .ReplacedDate.Date Then
						' Return this index value
						Return .RegularTransIndID
					End If
				End If
			End With
		Next
		' If no replaced dates were found
		Return 0
	End Function
	''' <summary>
	''' Exceptions whose NewDate is on or before the new date are removed. Walking backwards keeps
	''' removal by position from skipping entries.
	''' </summary>
	Public Function UpdateLastCalcDate(ByVal aLastCalcDate As Date) As Boolean
		' Purpose: To clean up the collection by deleting the replaced transactions that were old

		' Assign the calcdate
		mLastCalcDate = aLastCalcDate

		' Go through each of the exceptions in this regular transaction class
		For iRTINDcount As Integer = mExceptions.Count - 1 To 0 Step -1
			' If the new date of the exception is older than the last calc date
			If mExceptions(iRTINDcount).NewDate.Date <= aLastCalcDate.Date Then
				' remove this entry from the exceptions collection
				mExceptions.Remove(iRTINDcount)
			End If
		Next

	End Function


End Class
