-- The tables of the sterilization process end page. Started processes come from another screen
-- of the application; this page records how they ended. Safe to apply again.

CREATE TABLE IF NOT EXISTS CSSDprocessStartHDR (
    Serial             bigint PRIMARY KEY,
    Mcode              varchar(20),
    Machine            varchar(100),
    ScheduledDate      timestamp NOT NULL,
    TimeSlot           varchar(20),
    Duration           integer,
    PBYcode            varchar(20),
    ProcessedBy        varchar(100),
    AppointmentNo      bigint,
    STC_BATCHNO        varchar(30),
    STD_EXPIRYDATE     date,
    STD_REALENDTIME    timestamp,
    STN_PREVACCUM      numeric(8,2),
    STN_STERILTEMP     numeric(8,2),
    STC_STERILPRESSURE varchar(25),
    STN_EXUAST         numeric(8,2),
    STN_LASTVACCUM     numeric(8,2),
    CSN_HUMIDITY       numeric(8,2),
    STN_STERILTIME     numeric(8,2)
);

CREATE TABLE IF NOT EXISTS CSSDprocessStartDTL (
    Serial   bigint NOT NULL REFERENCES CSSDprocessStartHDR (Serial) ON DELETE CASCADE,
    SLno     integer NOT NULL,
    ItemCode varchar(20),
    ItemName varchar(100),
    Batch    varchar(30),
    Qty      integer,
    PRIMARY KEY (Serial, SLno)
);

CREATE TABLE IF NOT EXISTS CSSDSterilizedKits (
    Serial  bigint NOT NULL REFERENCES CSSDprocessStartHDR (Serial) ON DELETE CASCADE,
    BatchNo varchar(30),
    Item    varchar(20),
    Batch   varchar(30)
);
