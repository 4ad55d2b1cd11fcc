''' <summary>
''' Every setter turns Nothing into "" and trims, and the date setters also normalise their format.
''' A property that was never set still returns Nothing.
''' </summary>
Public Class FEWEmployee

#Region "Standard properties"

    Private _variation_id As String

    ''' <summary>
    ''' Trim only touches the ends, so "  A  B " is stored as "A  B". Inner spaces and letter case
    ''' are kept exactly as given.
    ''' </summary>
    Public Property variation_id() As String
        Get
            Return _variation_id
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _variation_id = "" Else _variation_id = Trim(value)
        End Set
    End Property

    Private _emp_id As String

    ''' <summary>
    ''' No numeric parsing happens, so " 42" and "42" end up the same, while "042" and "42" are
    ''' stored as different ids.
    ''' </summary>
    Public Property emp_id() As String
        Get
            Return _emp_id
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _emp_id = "" Else _emp_id = Trim(value)
        End Set
    End Property

    Private _u_version As String

    ''' <summary>
    ''' Held as plain text. Nothing in this class compares or increments it after the setter runs.
    ''' </summary>
    Public Property u_version() As String
        Get
            Return _u_version
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _u_version = "" Else _u_version = Trim(value)
        End Set
    End Property

    Private _campus_id As String

    Public Property campus_id() As String
        Get
            Return _campus_id
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _campus_id = "" Else _campus_id = Trim(value)
        End Set
    End Property

    Private _disability As String

    Public Property disability() As String
        Get
            Return _disability
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _disability = "" Else _disability = Trim(value)
        End Set
    End Property

    Private _role As String

    Public Property role() As String
        Get
            Return _role
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _role = "" Else _role = Trim(value)
        End Set
    End Property

    Private _main_role As String

    Public Property main_role() As String
        Get
            Return _main_role
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _main_role = "" Else _main_role = Trim(value)
        End Set
    End Property

    Private _most_senior_role As String
    Public Property most_senior_role() As String
        Get
            Return _most_senior_role
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _most_senior_role = "" Else _most_senior_role = Trim(value)
        End Set
    End Property

    Private _fte As String

    ''' <summary>
    ''' Unlike salary, fte gets no numeric check and no zero stripping, so "1.0" stays "1.0" and
    ''' "abc" is kept as written.
    ''' </summary>
    Public Property fte() As String
        Get
            Return _fte
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _fte = "" Else _fte = Trim(value)
        End Set
    End Property

    Private _main_subject_taught As String

    Public Property main_subject_taught() As String
        Get
            Return _main_subject_taught
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _main_subject_taught = "" Else _main_subject_taught = Trim(value)
        End Set
    End Property

    Private _highest_qual_taught As String
    Public Property highest_qual_taught() As String
        Get
            Return _highest_qual_taught
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _highest_qual_taught = "" Else _highest_qual_taught = Trim(value)
        End Set
    End Property

    Private _highest_qual_eng As String
    Public Property highest_qual_eng() As String
        Get
            Return _highest_qual_eng
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _highest_qual_eng = "" Else _highest_qual_eng = Trim(value)
        End Set
    End Property

    Private _highest_qual_maths As String
    Public Property highest_qual_maths() As String
        Get
            Return _highest_qual_maths
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _highest_qual_maths = "" Else _highest_qual_maths = Trim(value)
        End Set
    End Property

    Private _highest_teaching_qual As String
    Public Property highest_teaching_qual() As String
        Get
            Return _highest_teaching_qual
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _highest_teaching_qual = "" Else _highest_teaching_qual = Trim(value)
        End Set
    End Property



    Private _teacher_qual_studied As String
    Public Property teacher_qual_studied() As String
        Get
            Return _teacher_qual_studied
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _teacher_qual_studied = "" Else _teacher_qual_studied = Trim(value)
        End Set
    End Property

    Private _teacher_qual_fund As String
    Public Property teacher_qual_fund() As String
        Get
            Return _teacher_qual_fund
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _teacher_qual_fund = "" Else _teacher_qual_fund = Trim(value)
        End Set
    End Property

    Private _prof_teaching_status As String
    Public Property prof_teaching_status() As String
        Get
            Return _prof_teaching_status
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _prof_teaching_status = "" Else _prof_teaching_status = Trim(value)
        End Set
    End Property

    Private _industry_exp_duration As String
    ''' <summary>
    ''' Free text with no unit or number check, so "2 years" and "24" are both stored as given,
    ''' apart from trimming.
    ''' </summary>
    Public Property industry_exp_duration() As String
        Get
            Return _industry_exp_duration
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _industry_exp_duration = "" Else _industry_exp_duration = Trim(value)
        End Set
    End Property

    Private _curr_industry_exp As String
    Public Property curr_industry_exp() As String
        Get
            Return _curr_industry_exp
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _curr_industry_exp = "" Else _curr_industry_exp = Trim(value)
        End Set
    End Property

    Private _number_contracts As String
    ''' <summary>
    ''' Kept as text with no range or number check, so "0", "-1" and "two" are all stored unchanged
    ''' apart from trimming.
    ''' </summary>
    Public Property number_contracts() As String
        Get
            Return _number_contracts
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _number_contracts = "" Else _number_contracts = Trim(value)
        End Set
    End Property

    ''' <summary>
    ''' Nothing and non-numeric text both become "". A number is rounded to two places, then
    ''' trailing zeros and the point are dropped. "25000.50" gives "25000.5", "25000" gives "25000",
    ''' and 100.456 gives "100.46".
    ''' </summary>
    Private _salary As String
    Public Property salary() As String
        Get
            Return _salary
        End Get
        Set(ByVal value As String)

            ' Nothing skips all parsing and goes straight to the Else branch. Whitespace-only text
            ' trims to "", fails TryParse and also ends as "".
            If value IsNot Nothing Then
                _salary = Trim(value)

                Dim salaryCheck As Decimal

                ' This parses with the current culture, so "1,200" is accepted as 1200 on a UK
                ' setting.
                If Decimal.TryParse(_salary, salaryCheck) Then
                    ' CDec converts the text a second time under the same current culture, so it
                    ' yields the value TryParse just accepted. The "0.00" pattern writes two
                    ' places, so "7" becomes "7.00" here and only gets back to "7" in the
                    ' stripping below.
                    _salary = Format(CDec(_salary), "0.00")
                Else
                    ' Text beyond Decimal's range, such as a 40-digit number, also fails TryParse
                    ' and ends here. So does text with a currency symbol, because the default
                    ' number style used by TryParse does not allow one.
                    _salary = ""
                End If

                ' After a failed parse, _salary is "" and this guard skips the stripping. A parsed
                ' value always reaches it as formatted text.
                If _salary <> "" Then
                    ' The point check stops a whole number such as "100" from losing its zeros.
                    ' The stripping only looks for ".", so it relies on a culture whose decimal
                    ' separator is a point.
                    If _salary.Contains(".") Then
                        ' Zeros are removed before the point. "0.00" goes to "0." and then to "0",
                        ' because TrimEnd stops at the point and never reaches the leading digit.
                        ' "-5.00" likewise ends as "-5".
                        _salary = _salary.TrimEnd("0")
                        _salary = _salary.TrimEnd(".")
                    Else
                        'do nothing
                    End If
                End If

            Else
                _salary = ""
            End If

        End Set
    End Property

    ''' <summary>
    ''' The rate is not checked as a number. Text containing a point loses trailing zeros and then
    ''' the point, so "12.50" gives "12.5", "12.0" gives "12", and "." alone gives "".
    ''' </summary>
    Private _rate As String
    Public Property rate() As String
        Get
            Return _rate
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then
                _rate = ""
            Else

                ' Unlike salary there is no parse, so "12.345" keeps all its places and is not
                ' rounded. Non-numeric text such as "abc.0" becomes "abc".
                _rate = Trim(value)

                If _rate <> "" Then

                    ' Without this check a whole number would be stripped too, and "100" would
                    ' become "1". "10." skips the zero step because it ends in a point, then loses
                    ' the point and becomes "10".
                    If _rate.Contains(".") Then
                        _rate = _rate.TrimEnd("0")
                        _rate = _rate.TrimEnd(".")
                    Else
                        'do nothing
                    End If

                End If

            End If

        End Set
    End Property

    ''' <summary>
    ''' Same trimming rule as rate: "37.50" gives "37.5" and "37.0" gives "37". Text without a point
    ''' is kept unchanged.
    ''' </summary>
    Private _week_con_hours As String
    Public Property week_con_hours() As String
        Get
            Return _week_con_hours
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then
                _week_con_hours = ""
            Else
                _week_con_hours = Trim(value)

                If _week_con_hours <> "" Then
                    ' Only zeros at the very end are removed, so "37.05" is kept whole. "40" has
                    ' no point and passes through untouched, while "40.00" ends as "40".
                    If _week_con_hours.Contains(".") Then
                        _week_con_hours = _week_con_hours.TrimEnd("0")
                        _week_con_hours = _week_con_hours.TrimEnd(".")
                    Else
                        'do nothing
                    End If
                End If

            End If

        End Set
    End Property

    ''' <summary>
    ''' Does not get the zero stripping that week_con_hours has, so "52.0" is stored as "52.0", not
    ''' "52".
    ''' </summary>
    Private _weeks_year_con_work As String
    Public Property weeks_year_con_work() As String
        Get
            Return _weeks_year_con_work
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _weeks_year_con_work = "" Else _weeks_year_con_work = Trim(value)
        End Set
    End Property

    Private _con_type As String
    Public Property con_type() As String
        Get
            Return _con_type
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _con_type = "" Else _con_type = Trim(value)
        End Set
    End Property

    ''' <summary>
    ''' Stored as yyyy-MM-dd. Unparseable text is replaced by "" without any error.
    ''' </summary>
    Private _emp_start_date As String
    Public Property emp_start_date() As String
        Get
            Return _emp_start_date
        End Get
        Set(ByVal value As String)
            ' No Nothing check is made here. The raw value, Nothing included, is handed to
            ' FormatDateStandard, so what Nothing becomes is decided by that helper, not by this
            ' setter.
            _emp_start_date = FormatDateStandard(value)
        End Set
    End Property

    ''' <summary>
    ''' This also stores yyyy-MM-dd, the same as emp_start_date, not a UK layout.
    ''' </summary>
    Private _emp_start_date_formatted As String
    Public Property emp_start_date_formatted() As String
        Get
            Return _emp_start_date_formatted
        End Get
        Set(ByVal value As String)
            ' Filled only by this setter. Assigning emp_start_date does not update it, so the two
            ' can hold different dates unless callers set both.
            _emp_start_date_formatted = FormatDateStandard(value)
        End Set
    End Property

    Private _curr_pos_dur As String
    Public Property curr_pos_dur() As String
        Get

            Return _curr_pos_dur
        End Get
        Set(ByVal value As String)

            ' This block does the same as the one-line setters: Nothing becomes "" and anything
            ' else is trimmed, with no check that the text is a duration.
            If value Is Nothing Then
                _curr_pos_dur = ""
            Else

                _curr_pos_dur = Trim(value)

            End If

        End Set

    End Property

    Private _fur_edu_dur As String
    Public Property fur_edu_dur() As String
        Get
            Return _fur_edu_dur
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then _fur_edu_dur = "" Else _fur_edu_dur = Trim(value)
        End Set
    End Property

    Private _emp_end_date As String
    Public Property emp_end_date() As String
        Get
            Return _emp_end_date
        End Get
        Set(ByVal value As String)
            ' Goes through FormatDateStandard like the start date. Nothing here checks that the
            ' end date falls after emp_start_date.
            _emp_end_date = FormatDateStandard(value)
        End Set
    End Property

    ''' <summary>
    ''' Same rule as emp_end_date: yyyy-MM-dd, or "" when the text cannot be parsed.
    ''' </summary>
    Private _emp_end_date_formatted As String
    Public Property emp_end_date_formatted() As String
        Get
            Return _emp_end_date_formatted
        End Get
        Set(ByVal value As String)
            ' Independent of emp_end_date in the same way as the start-date pair. Each property is
            ' filled only by its own setter.
            _emp_end_date_formatted = FormatDateStandard(value)
        End Set
    End Property

    Private _reason_leave As String
    Public Property reason_leave() As String
        Get

            Return _reason_leave
        End Get
        Set(ByVal value As String)


            ' Free text trimmed at both ends, with no length limit applied here.
            If value Is Nothing Then
                _reason_leave = ""
            Else

                _reason_leave = Trim(value)

            End If

        End Set
    End Property

    Private _pay_rise As String
    Public Property pay_rise() As String
        Get
            Return _pay_rise
        End Get
        Set(ByVal value As String)
            ' Stored as written. Unlike salary it is not parsed or rounded, so "2.50" keeps its
            ' trailing zero.
            If value Is Nothing Then _pay_rise = "" Else _pay_rise = Trim(value)
        End Set
    End Property

    Private _gen_id As String
    Public Property gen_id() As String
        Get
            Return _gen_id
        End Get
        Set(ByVal value As String)
            ' Stored as trimmed text, with no lookup against a list of valid codes.
            If value Is Nothing Then _gen_id = "" Else _gen_id = Trim(value)
        End Set
    End Property

    Private _ethn_id As String
    Public Property ethn_id() As String
        Get
            Return _ethn_id
        End Get
        Set(ByVal value As String)
            ' Like gen_id, any trimmed text is accepted.
            If value Is Nothing Then _ethn_id = "" Else _ethn_id = Trim(value)
        End Set
    End Property

    ''' <summary>
    ''' Keeps the time as yyyy-MM-dd HH:mm:ss. Text the current culture cannot parse becomes "".
    ''' </summary>
    Private _updated_on As String
    Public Property updated_on() As String
        Get
            Return _updated_on
        End Get
        Set(ByVal value As String)
            ' Goes through FormatDateTimeStandard, a different helper from the one the date-only
            ' properties above use.
            _updated_on = FormatDateTimeStandard(value)
        End Set
    End Property

    ''' <summary>
    ''' Day-first with the time, using the current culture's date separator. Unparseable text
    ''' becomes "".
    ''' </summary>
    Private _updated_on_formatted As String
    Public Property updated_on_formatted() As String
        Get
            Return _updated_on_formatted
        End Get
        Set(ByVal value As String)
            ' Filled only by this setter. Setting updated_on does not refresh it, so the two can
            ' disagree unless both are assigned.
            _updated_on_formatted = FormatDateTimeUk(value)
        End Set
    End Property

    Private _exclude_submission As String
    Public Property exclude_submission() As String
        Get
            Return _exclude_submission
        End Get
        Set(ByVal value As String)
            ' Kept as text rather than a Boolean, so "True", "1" and "Y" are stored as written.
            ' Any test against it must match the exact text.
            If value Is Nothing Then _exclude_submission = "" Else _exclude_submission = Trim(value)
        End Set
    End Property

    Private _completion_status As String
    Public Property completion_status() As String
        Get
            Return _completion_status
        End Get
        Set(ByVal value As String)
            ' Any trimmed text is accepted. Nothing here limits it to known status values.
            If value Is Nothing Then _completion_status = "" Else _completion_status = Trim(value)
        End Set
    End Property

#End Region

End Class
