-- Tables of the Outlet Rate Editing page (PostgreSQL).

CREATE TABLE HO_PARAM (
    HOC_CODE             varchar(10) PRIMARY KEY,
    HON_INVENTORYDECIMAL integer NOT NULL DEFAULT 2,
    HOC_LOGREASON        char(1) NOT NULL DEFAULT 'N'
);

CREATE TABLE USER_MENU (
    HOC_CODE       varchar(10) NOT NULL,
    USC_CODE       varchar(20) NOT NULL,
    CMENU_MODULE   varchar(10) NOT NULL,
    CMENU_UNIQUEID varchar(50) NOT NULL,
    PRIMARY KEY (HOC_CODE, USC_CODE, CMENU_MODULE, CMENU_UNIQUEID)
);

CREATE TABLE MED_CATEGORY (
    MC_CODE  varchar(10) PRIMARY KEY,
    MCC_DESC varchar(100) NOT NULL
);

CREATE TABLE MED_GROUP (
    MG_CODE  varchar(10) PRIMARY KEY,
    MGC_DESC varchar(100) NOT NULL
);

CREATE TABLE ITEM (
    IT_CODE    varchar(20) PRIMARY KEY,
    ITC_DESC   varchar(200) NOT NULL,
    ITC_ALIAS  varchar(50) NOT NULL DEFAULT '',
    MC_CODE    varchar(10) NOT NULL REFERENCES MED_CATEGORY,
    MG_CODE    varchar(10) NOT NULL REFERENCES MED_GROUP,
    ITN_MARGIN numeric(9,2) NOT NULL DEFAULT 0
);

CREATE TABLE TAX (
    TX_CODE  varchar(10) PRIMARY KEY,
    TXC_DESC varchar(100) NOT NULL
);

-- Outlet stock by batch: one row per purchase document line
CREATE TABLE OUTLET_STOCK (
    OUTLET_CODE     varchar(10) NOT NULL,
    IT_CODE         varchar(20) NOT NULL REFERENCES ITEM,
    ITC_DOCNO       varchar(20) NOT NULL,
    ITC_DOCTYPE     varchar(10) NOT NULL,
    ITC_SLNO        integer NOT NULL,
    ITC_BATCHNO     varchar(30) NOT NULL,
    ITD_EXPDATE     date,
    ITN_QTY         numeric(14,3) NOT NULL DEFAULT 0,
    ITN_LOOSE       numeric(14,3) NOT NULL DEFAULT 0,
    ITN_STRIP       integer NOT NULL DEFAULT 1,
    ITN_PACK        integer NOT NULL DEFAULT 1,
    ITN_MARGIN      numeric(9,2) NOT NULL DEFAULT 0,
    ITC_PURTYPE     char(1) NOT NULL DEFAULT 'N',
    ITC_MRPTYPE     char(1) NOT NULL DEFAULT 'N',
    ITN_PRATE       numeric(18,4) NOT NULL DEFAULT 0,
    ITN_MRP         numeric(18,4) NOT NULL DEFAULT 0,
    ITN_ORIGINALMRP numeric(18,4) NOT NULL DEFAULT 0,
    TX_CODE         varchar(10) REFERENCES TAX,
    PRIMARY KEY (OUTLET_CODE, IT_CODE, ITC_DOCNO, ITC_DOCTYPE, ITC_SLNO)
);

CREATE TABLE RATE_EDIT_LOG (
    LOG_ID      serial PRIMARY KEY,
    IT_CODE     varchar(20) NOT NULL,
    ITC_DESC    varchar(200),
    OUTLET_CODE varchar(10) NOT NULL,
    PREV_VALUE  varchar(500),
    CURR_VALUE  varchar(500),
    REASON      varchar(100),
    USER_CODE   varchar(20),
    LOG_TIME    timestamp NOT NULL DEFAULT now()
);
