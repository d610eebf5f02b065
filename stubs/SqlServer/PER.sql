-- Stand-in for schema PER of the outside RCAS Oracle database: only the tables and columns the
-- SQL catalog and the MILPO order and RPAM code of PERMSIntegrator read.
CREATE TABLE PER_ORGANIZATION (
    UPC varchar(10) NOT NULL PRIMARY KEY,
    UNIT_NAME varchar(100) NULL,
    RPT_SEQ_CODE varchar(20) NULL
)
GO
CREATE TABLE PER_SOLDIER (
    SOLDIER_ID varchar(20) NOT NULL PRIMARY KEY,
    SOLDIER_NAME varchar(100) NULL,
    SSN_SM varchar(9) NULL,
    GR_ABBR_CD varchar(10) NULL,
    UPC varchar(10) NULL
)
GO
CREATE TABLE MILPO_ORDER_PAR_TYPE (
    ORDER_TYP_PAR_ID int NOT NULL PRIMARY KEY,
    FORMAT_NBR int NULL,
    PAR_TYP_GROUP_ID int NULL,
    PAR_TYP_DESC varchar(100) NULL
)
GO
CREATE TABLE MILPO_ORDER_LOG (
    ORDER_LOG_ID int NOT NULL PRIMARY KEY,
    PARENT_ORDER_LOG_ID int NULL,
    ORDER_TYP_PAR_ID int NULL,
    ORDER_NBR varchar(20) NULL,
    ORDER_SEQ_NBR int NULL,
    SOLDIER_ID varchar(20) NULL,
    SOLDIER_NM varchar(100) NULL,
    UPC varchar(10) NULL,
    PUB_DT datetime NULL,
    EFFECTIVE_DT datetime NULL
)
GO
CREATE TABLE MILPO_ORDER_HTML (
    ORDER_LOG_ID int NOT NULL PRIMARY KEY,
    HTML ntext NULL
)
GO
CREATE TABLE RPAM_SOLDIER_REPORT (
    SOLDIER_ID varchar(20) NOT NULL,
    REPORT_RUN_DT datetime NOT NULL,
    LAST_CLOSE_AYEDT datetime NULL,
    REASON varchar(100) NULL
)
GO
CREATE TABLE RPAM_REPORT_CONTENT (
    SOLDIER_ID varchar(20) NOT NULL,
    REPORT_RUN_DT datetime NOT NULL,
    ANNIVERSARY_YEAR_END_DT datetime NULL,
    CONTENT ntext NULL
)
GO
