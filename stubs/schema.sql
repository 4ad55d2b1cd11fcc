-- Stand-in database schema: the HR tables the parts read and write, in types SQL Server also takes.

-- Helper A's tables (gaps-001 §13.2, gaps-002 §5). Dates are date/datetime, flags bit, pay and
-- hours numeric; codes are text. SQLite keeps dates as 'yyyy-MM-dd[ HH:mm:ss]' text.

-- HR employee records (001 census, 002 HR details).
CREATE TABLE PNLEMPMST (VARIATION_ID varchar(10) NOT NULL, EMP_ID varchar(20) NOT NULL, LOC_ID varchar(10), FORENAME nvarchar(50), SURNAME nvarchar(50), PREVNAME nvarchar(50), NI_NUMBER varchar(13), SEX_ID varchar(10), ETH_ORIG_ID varchar(10), DATE_BIRTH date, DATE_START date, DATE_LEFT date, PRIMARY KEY (VARIATION_ID, EMP_ID));
CREATE TABLE PNLEMPMSTX (VARIATION_ID varchar(10) NOT NULL, EMP_ID varchar(20) NOT NULL, SUBMIT_SIR_RETURN varchar(1), TEACH_NUMBER varchar(10), DISAB_ID varchar(10), QTS_ID varchar(10), QLTS_ID varchar(10), EYTS_ID varchar(10), HLTA_ID varchar(10), QTSR_ID varchar(10), NQTS_ID varchar(10), SLT varchar(1), DATE_START_AGE varchar(10), PRIMARY KEY (VARIATION_ID, EMP_ID));
CREATE TABLE PNLEMPA75 (VARIATION_ID varchar(10) NOT NULL, EMP_ID varchar(20) NOT NULL, DISABILITY_ID varchar(10));
CREATE TABLE PNLEMPHST (VARIATION_ID varchar(10) NOT NULL, EMP_ID varchar(20) NOT NULL, SEQ_ID numeric(18,0) NOT NULL, LOC_ID varchar(10), STATUS_ID varchar(10), INCLUDE_SWC varchar(1), START_DATE date, END_DATE date, CON_END_DATE date, PAY_REVIEW_DATE date, CON_TYPE_ID varchar(10), JOB_ID varchar(10), SOC_ID varchar(10), JOB_GROUP_ID varchar(10), SAL_GRD_ID varchar(10), WTE_ID varchar(10), WTE_FACTOR numeric(9,4), PROP_WTE_FACTOR numeric(9,4), SWC_PAY_RANGE varchar(10), SWC_PAY_FRAMEWORK varchar(10), DAILY_RATE numeric(12,2), LA_SCHOOL_LEVEL varchar(10), DESTINATION varchar(10), ORIGIN_ID varchar(10), LEAVE_REASON varchar(10), SALARY numeric(12,2), PROP_ACT_SALARY numeric(12,2), SWC_SAFEGUARDED_SALARY numeric(12,2), HOURS_PER_WEEK numeric(6,2), JOB_FRACTION numeric(9,4), PRIMARY KEY (VARIATION_ID, SEQ_ID));
CREATE TABLE PNLEMPABS (VARIATION_ID varchar(10) NOT NULL, EMP_ID varchar(20) NOT NULL, SEQ_ID numeric(18,0) NOT NULL, ABSENT_ID varchar(10), POST_SEQ_ID numeric(18,0), START_DATE date, END_DATE date, DURATION numeric(9,2), PRIMARY KEY (VARIATION_ID, SEQ_ID));
CREATE TABLE PNLEMPQUA (VARIATION_ID varchar(10) NOT NULL, EMP_ID varchar(20) NOT NULL, SEQ_ID numeric(18,0) NOT NULL, ANALYSIS_ID varchar(10), CLASS_ID varchar(10), SUBJ1_ID varchar(10), SUBJ2_ID varchar(10), PRIMARY KEY (VARIATION_ID, SEQ_ID));
CREATE TABLE PNLEMPCURR (VARIATION_ID varchar(10) NOT NULL, EMP_ID varchar(20) NOT NULL, SEQ_ID numeric(18,0) NOT NULL, CURR_YEAR varchar(4), CURR_YEAR_ID varchar(10), CURR_SUBJ_ID varchar(10), CURR_HOURS varchar(10), PRIMARY KEY (VARIATION_ID, SEQ_ID));
CREATE TABLE PNLEMPSWCERR (VARIATION_ID varchar(10) NOT NULL, EMP_ID varchar(20) NOT NULL, SEQ_ID numeric(18,0) NOT NULL, U_VERSION varchar(1), TRN_SEQ_ID varchar(20), REPORT_DATE varchar(10), TIME_STAMP varchar(8), ENTITY_NAME varchar(20), SWC_ITEM nvarchar(100), SWC_RULE nvarchar(400), NOTE_ID varchar(20));

-- Controls, saved queries and grids.
CREATE TABLE ADMCNTRL (VARIATION_ID varchar(10) NOT NULL, MODULE_ID varchar(10), PARAM_ID varchar(30) NOT NULL, PARAM_VALUE nvarchar(500));
CREATE TABLE ADMSQL (QUERY_ID varchar(30) NOT NULL PRIMARY KEY, DESCRIPTION nvarchar(200), STATEMENT nvarchar(4000));
CREATE TABLE ADMGRIDH (CODE_ID varchar(30) NOT NULL PRIMARY KEY, DESCRIPTION nvarchar(200));

-- HR code lists (001), each variation_id, code_id, u_version, description, note_id, use_status_id
-- plus the columns the code reads.
CREATE TABLE PNLLOCS (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), ESTABLISHMENT varchar(10), LA_NUMBER varchar(10), OCC_QTS numeric(9,0), OCC_NOTQTS numeric(9,0), OCC_NOTKNWN numeric(9,0), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLABSENT (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), SWCABS_ID varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLQUAANL (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), SWCQUA_ID varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLSALGRD (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), SWC_PAY_RANGE varchar(10), SWC_PAY_FRAMEWORK varchar(10), SAL_MIN numeric(12,2), SAL_MAX numeric(12,2), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLWTE (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), WTE_OPERATOR varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLJOB (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), SOC_ID varchar(10), JOB_GROUP_ID varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLETHNIC (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLSOC (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLCONTYP (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLJOBGRP (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLDEST (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLHLEAVE (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLSWC400205 (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLSWC400222 (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLSWC400334 (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLSWC400337 (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLSWC400362 (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), PRIMARY KEY (variation_id, code_id));

-- Payroll (001 additional payments).
CREATE TABLE PAYEMPINP (VARIATION_ID varchar(10) NOT NULL, EMP_ID varchar(20) NOT NULL, SEQ_ID numeric(18,0) NOT NULL, EMPHST_SEQ_ID numeric(18,0), PAYROLL_ID varchar(10), START_PERIOD varchar(10), END_PERIOD varchar(10), START_DATE date, END_DATE date, DEF_VALUE numeric(12,2), PRIMARY KEY (VARIATION_ID, SEQ_ID));
CREATE TABLE PAYAUDDET (VARIATION_ID varchar(10) NOT NULL, EMP_ID varchar(20) NOT NULL, PAYROLL_ID varchar(10), FI_SEQ_ID numeric(18,0), PERIOD_ID varchar(10), ID_VALUE numeric(12,2));
CREATE TABLE PAYPAYDED (VARIATION_ID varchar(10) NOT NULL, CODE_ID varchar(10) NOT NULL, DESCRIPTION nvarchar(200), SWC_ID varchar(10), PRIMARY KEY (VARIATION_ID, CODE_ID));

-- FE Workforce (002): the employee record, its role and programme maps, and the 20 code lists.
CREATE TABLE PNLEMPFEW (variation_id varchar(10) NOT NULL, emp_id varchar(20) NOT NULL, u_version varchar(1), campus_id varchar(10), disability varchar(2), role varchar(2), main_role varchar(2), most_senior_role varchar(2), fte varchar(10), main_subject_taught varchar(2), highest_qual_taught varchar(2), highest_qual_eng varchar(2), highest_qual_maths varchar(2), highest_teaching_qual varchar(2), teacher_qual_studied varchar(2), teacher_qual_fund varchar(2), prof_teaching_status varchar(2), industry_exp_duration varchar(2), curr_industry_exp varchar(2), number_contracts varchar(2), salary numeric(12,2), rate numeric(12,2), week_con_hours numeric(6,2), con_type varchar(2), emp_start_date date, curr_pos_dur varchar(2), fur_edu_dur varchar(2), emp_end_date date, reason_leave varchar(2), pay_rise varchar(2), gen_id varchar(2), ethn_id varchar(2), updated_on datetime, exclude_submission bit, weeks_year_con_work numeric(6,2), completion_status bit, PRIMARY KEY (variation_id, emp_id));
CREATE TABLE PNLFEWEMPROLMAP (variation_id varchar(10) NOT NULL, map_id numeric(18,0) NOT NULL, emp_id varchar(20) NOT NULL, role_id varchar(2), subrole_id varchar(2), u_version varchar(1), note_id varchar(20), use_status_id varchar(1), PRIMARY KEY (variation_id, map_id));
CREATE TABLE PNLFEWEMPDFEMAP (variation_id varchar(10) NOT NULL, map_id numeric(18,0) NOT NULL, emp_id varchar(20) NOT NULL, dfe_prog_id varchar(2), u_version varchar(1), note_id varchar(20), use_status_id varchar(1), PRIMARY KEY (variation_id, map_id));
CREATE TABLE PNLFEWSUBROLE (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), role_id varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLFEWROL (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLFEWSUBTAUGHT (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLFEWFEDUR (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLFEWPOSDUR (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLFEWGEN (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLFEWETHN (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLFEWDISAB (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLFEWNUMCONTRACTS (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLFEWREASONLEAVE (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLFEWCONTYPE (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLFEWHIGHQUAL (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLFEWHIGHQUALENGLISH (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLFEWHIGHQUALMATHS (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLFEWHIGHTEACHQUAL (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLFEWQUALFUND (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLFEWTEACHSTATUS (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLFEWEXPDURATION (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLFEWEXP (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLFEWDFEPROG (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description nvarchar(200), note_id varchar(20), use_status_id varchar(10), PRIMARY KEY (variation_id, code_id));

-- Helper B's tables (desktop library stand-in, stubs/JSLibrary/Data.vb): sequences, parameters,
-- users' selections, attachments, payroll templates and pay periods.
CREATE TABLE ADMSEQ (SEQ_PREFIX varchar(10) NOT NULL, SEQ_NAME varchar(30) NOT NULL, SEQ_VALUE int NOT NULL, PRIMARY KEY (SEQ_PREFIX, SEQ_NAME));
CREATE TABLE ADMPARAM (VARIATION_ID varchar(10) NOT NULL, SCOPE_ID varchar(10) NOT NULL, MODULE_ID varchar(10) NOT NULL, PARAM_ID varchar(30) NOT NULL, PARAM_VALUE varchar(500) NULL, PRIMARY KEY (VARIATION_ID, SCOPE_ID, MODULE_ID, PARAM_ID));
CREATE TABLE ADMUSERSEL (VARIATION_ID varchar(10) NOT NULL, USER_ID varchar(50) NOT NULL, ENTITY varchar(30) NOT NULL, SELECTION varchar(2000) NOT NULL);
CREATE TABLE ADMATTACH (VARIATION_ID varchar(10) NOT NULL, ACTIVITY varchar(30) NOT NULL, EMP_ID varchar(20) NOT NULL, SEQ_ID int NOT NULL, NAME varchar(200) NULL, DESCRIPTION varchar(200) NULL, TYPE_ID varchar(10) NULL, DATA text NULL, SOURCE_ID varchar(10) NULL, STATUS_ID varchar(10) NULL, CREATED_ON datetime NULL);
CREATE TABLE PAYEMPMST (VARIATION_ID varchar(10) NOT NULL, EMP_ID varchar(20) NOT NULL, TEMPLATE_ID varchar(10) NOT NULL);
CREATE TABLE PAYPERIODS (VARIATION_ID varchar(10) NOT NULL, TEMPLATE_ID varchar(10) NOT NULL, PERIOD_ID varchar(6) NOT NULL, START_DATE date NOT NULL, END_DATE date NOT NULL);

-- Helper D's tables (002 XRefEntities): the HR code lists behind PNLEMPMST.sex_id and
-- PNLEMPA75.disability_id, which the code reads but names nowhere.
CREATE TABLE PNLSEX (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description varchar(200), note_id varchar(20), use_status_id varchar(10), PRIMARY KEY (variation_id, code_id));
CREATE TABLE PNLDISABILITY (variation_id varchar(10) NOT NULL, code_id varchar(10) NOT NULL, u_version varchar(10), description varchar(200), note_id varchar(20), use_status_id varchar(10), PRIMARY KEY (variation_id, code_id));

-- Helper E's columns (desktop stand-in, stubs/JSDesktopV2, Xml.QueryList/QueryById): a saved
-- query's type (QueryList's second argument, Q for the qualifying queries) and its group.
ALTER TABLE ADMGRIDH ADD QUERY_TYPE varchar(10);
ALTER TABLE ADMGRIDH ADD GROUP_CODE varchar(30);
