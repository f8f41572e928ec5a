-- The database that the module's stored procedures run in (PostgreSQL 15): the tender table of this module,
-- the master tables of the modules it reads from, and one function per stored procedure name the code calls.
-- Criteria strings built by the code are spliced into the WHERE; every other value is a parameter.
-- An empty or null channel means all channels.

CREATE TABLE mst_project (
    project_id          varchar(20) PRIMARY KEY,
    project_idext       varchar(20) NOT NULL DEFAULT '',
    project_name        varchar(100) NOT NULL DEFAULT '',
    project_date        timestamp NOT NULL DEFAULT now(),
    project_datestart   timestamp NOT NULL DEFAULT now(),
    project_duration    bigint NOT NULL DEFAULT 0,
    project_descr       varchar(255) NOT NULL DEFAULT '',
    project_idr         numeric(18,2) NOT NULL DEFAULT 0,
    project_foreign     numeric(18,2) NOT NULL DEFAULT 0,
    project_foreignrate numeric(18,2) NOT NULL DEFAULT 0,
    project_createdate  timestamp NOT NULL DEFAULT now(),
    project_createby    varchar(50) NOT NULL DEFAULT '',
    project_modifydate  timestamp NOT NULL DEFAULT now(),
    project_modifyby    varchar(50) NOT NULL DEFAULT '',
    project_isclosed    boolean NOT NULL DEFAULT false,
    project_isgroup     boolean NOT NULL DEFAULT false,
    project_path        varchar(255) NOT NULL DEFAULT '',
    project_parent      varchar(20) NOT NULL DEFAULT '0',
    project_requirement varchar(255) NOT NULL DEFAULT '',
    project_type        varchar(10) NOT NULL DEFAULT '',
    project_interval    bigint NOT NULL DEFAULT 0,
    project_qty         numeric(18,2) NOT NULL DEFAULT 0,
    project_unitprice   numeric(18,2) NOT NULL DEFAULT 0,
    project_unitid      varchar(10) NOT NULL DEFAULT '',
    project_isapproved  boolean NOT NULL DEFAULT false,
    currency_id         varchar(10) NOT NULL DEFAULT '',
    region_id           varchar(10) NOT NULL DEFAULT '',
    strukturunit_id     varchar(7) NOT NULL DEFAULT '',
    channel_id          varchar(10) NOT NULL DEFAULT ''
);

CREATE TABLE mst_currency (
    currency_id   varchar(10) PRIMARY KEY,
    currency_name varchar(50) NOT NULL,
    channel_id    varchar(10) NOT NULL DEFAULT ''
);

CREATE TABLE mst_rekanan (
    rekanan_id   varchar(10) PRIMARY KEY,
    rekanan_name varchar(100) NOT NULL,
    channel_id   varchar(10) NOT NULL DEFAULT ''
);

CREATE TABLE mst_strukturunit (
    strukturunit_id   varchar(7) PRIMARY KEY,
    strukturunit_name varchar(100) NOT NULL,
    channel_id        varchar(10) NOT NULL DEFAULT ''
);

CREATE SEQUENCE mst_tender_seq;

CREATE TABLE mst_tender (
    tender_id          varchar(12) PRIMARY KEY,
    tender_name        varchar(50) NOT NULL DEFAULT '',
    tender_date        timestamp,
    tender_descr       varchar(255) NOT NULL DEFAULT '',
    tender_idr         numeric(18,2) NOT NULL DEFAULT 0,
    tender_foreign     numeric(18,2) NOT NULL DEFAULT 0,
    tender_foreignrate numeric(18,2) NOT NULL DEFAULT 0,
    tender_isclosed    boolean NOT NULL DEFAULT false,
    tender_isposted    boolean NOT NULL DEFAULT false,
    tender_createby    varchar(50) NOT NULL DEFAULT '',
    tender_createdate  timestamp NOT NULL DEFAULT now(),
    tender_modifyby    varchar(50) NOT NULL DEFAULT '',
    tender_modifydate  timestamp NOT NULL DEFAULT now(),
    project_id         varchar(20) NOT NULL DEFAULT '',
    strukturunit_id    varchar(7) NOT NULL DEFAULT '',
    currency_id        varchar(10) NOT NULL DEFAULT ''
);

-- A tender with its project's name and channel.
CREATE VIEW v_tender AS
SELECT t.*, coalesce(p.project_name, '') AS project_name, coalesce(p.channel_id, '') AS channel_id
FROM mst_tender t LEFT JOIN mst_project p ON p.project_id = t.project_id;

CREATE FUNCTION channel_matches(row_channel text, wanted text) RETURNS boolean
LANGUAGE sql IMMUTABLE AS $$ SELECT coalesce(wanted, '') = '' OR row_channel = wanted $$;

-- Criteria as the code builds them, or TRUE when there are none.
CREATE FUNCTION criteria_sql(criteria text) RETURNS text
LANGUAGE sql IMMUTABLE AS $$ SELECT CASE WHEN trim(coalesce(criteria, '')) = '' THEN 'TRUE' ELSE criteria END $$;

CREATE FUNCTION td03_msttender_selectbyws(criteria text, page integer, rows_per_page integer, channel text)
RETURNS TABLE (tender_id varchar, tender_name varchar, tender_date timestamp, tender_descr varchar,
               tender_idr numeric, tender_foreign numeric, tender_foreignrate numeric,
               tender_isclosed boolean, tender_isposted boolean, tender_createby varchar, tender_createdate timestamp,
               tender_modifyby varchar, tender_modifydate timestamp, project_id varchar, strukturunit_id varchar,
               currency_id varchar, project_name varchar, "rows" bigint)
LANGUAGE plpgsql AS $$
BEGIN
    RETURN QUERY EXECUTE format(
        'SELECT tender_id, tender_name, tender_date, tender_descr, tender_idr, tender_foreign, tender_foreignrate,
                tender_isclosed, tender_isposted, tender_createby, tender_createdate, tender_modifyby,
                tender_modifydate, project_id, strukturunit_id, currency_id, project_name, count(*) OVER ()
         FROM v_tender WHERE channel_matches(channel_id, $1) AND (%s)
         ORDER BY tender_id OFFSET $2 LIMIT $3', criteria_sql(criteria))
    USING channel, (greatest(page, 1) - 1) * rows_per_page, rows_per_page;
END $$;

CREATE FUNCTION td03_msttender_select(channel text, p_tender_id text) RETURNS SETOF v_tender
LANGUAGE sql AS $$
    SELECT * FROM v_tender WHERE tender_id = p_tender_id AND channel_matches(channel_id, channel)
$$;

CREATE FUNCTION td03_msttender_insert(p_tender_id text, p_tender_name text, p_tender_date timestamp, p_tender_descr text,
    p_tender_idr numeric, p_tender_foreign numeric, p_tender_foreignrate numeric,
    p_tender_isclosed boolean, p_tender_isposted boolean, p_tender_createby text, p_tender_createdate timestamp,
    p_tender_modifyby text, p_tender_modifydate timestamp, p_project_id text, p_strukturunit_id text, p_currency_id text)
RETURNS SETOF v_tender LANGUAGE sql AS $$
    INSERT INTO mst_tender (tender_id, tender_name, tender_date, tender_descr, tender_idr, tender_foreign,
        tender_foreignrate, tender_isclosed, tender_isposted, tender_createby, tender_createdate, tender_modifyby,
        tender_modifydate, project_id, strukturunit_id, currency_id)
    VALUES ('TD' || lpad(nextval('mst_tender_seq')::text, 6, '0'), p_tender_name, p_tender_date, p_tender_descr,
        p_tender_idr, p_tender_foreign, p_tender_foreignrate, p_tender_isclosed, p_tender_isposted,
        p_tender_createby, now(), '', now(), p_project_id, p_strukturunit_id, p_currency_id);
    SELECT * FROM v_tender WHERE tender_id = 'TD' || lpad(currval('mst_tender_seq')::text, 6, '0');
$$;

CREATE FUNCTION td03_msttender_update(p_tender_id text, p_tender_name text, p_tender_date timestamp, p_tender_descr text,
    p_tender_idr numeric, p_tender_foreign numeric, p_tender_foreignrate numeric,
    p_tender_isclosed boolean, p_tender_isposted boolean, p_tender_createby text, p_tender_createdate timestamp,
    p_tender_modifyby text, p_tender_modifydate timestamp, p_project_id text, p_strukturunit_id text, p_currency_id text)
RETURNS SETOF v_tender LANGUAGE sql AS $$
    UPDATE mst_tender SET tender_name = p_tender_name, tender_date = p_tender_date, tender_descr = p_tender_descr,
        tender_idr = p_tender_idr, tender_foreign = p_tender_foreign, tender_foreignrate = p_tender_foreignrate,
        tender_isclosed = p_tender_isclosed, tender_isposted = p_tender_isposted, tender_modifyby = p_tender_modifyby,
        tender_modifydate = now(), project_id = p_project_id, strukturunit_id = p_strukturunit_id,
        currency_id = p_currency_id
    WHERE tender_id = p_tender_id;
    SELECT * FROM v_tender WHERE tender_id = p_tender_id;
$$;

CREATE FUNCTION td03_msttender_delete(p_tender_id text) RETURNS void
LANGUAGE sql AS $$ DELETE FROM mst_tender WHERE tender_id = p_tender_id $$;

-- A project with its finish date: start plus duration in days.
CREATE VIEW v_project AS
SELECT p.*, p.project_datestart + p.project_duration * interval '1 day' AS project_datefinish FROM mst_project p;

CREATE FUNCTION bgt03_mstproject_select(criteria text, channel text) RETURNS SETOF v_project
LANGUAGE plpgsql AS $$
BEGIN
    RETURN QUERY EXECUTE format('SELECT * FROM v_project WHERE channel_matches(channel_id, $1) AND (%s) ORDER BY project_path',
        criteria_sql(criteria))
    USING channel;
END $$;

CREATE FUNCTION bgt03_mstproject_selectforactualbudget(p_project_id text)
RETURNS TABLE (project_id varchar, actual_budget numeric)
LANGUAGE sql AS $$
    SELECT p.project_id, p.project_idr - coalesce((SELECT sum(t.tender_idr) FROM mst_tender t
                                                   WHERE t.project_id = p.project_id), 0)
    FROM mst_project p WHERE p.project_id = p_project_id
$$;

CREATE FUNCTION bgt03_mstproject_selectfortender(p_project_id text) RETURNS SETOF mst_project
LANGUAGE sql AS $$
    SELECT c.* FROM mst_project c JOIN mst_project p ON p.project_id = p_project_id
    WHERE c.project_path LIKE p.project_path || '%' AND NOT c.project_isgroup
    ORDER BY c.project_path
$$;

CREATE FUNCTION adm03_mstcurrency_select(criteria text, channel text)
RETURNS TABLE (currency_id varchar, currency_name varchar)
LANGUAGE plpgsql AS $$
BEGIN
    RETURN QUERY EXECUTE format('SELECT currency_id, currency_name FROM mst_currency
        WHERE channel_matches(channel_id, $1) AND (%s) ORDER BY currency_id', criteria_sql(criteria))
    USING channel;
END $$;

CREATE FUNCTION adm03_mstrekanan_select(criteria text, channel text)
RETURNS TABLE (rekanan_id varchar, rekanan_name varchar)
LANGUAGE plpgsql AS $$
BEGIN
    RETURN QUERY EXECUTE format('SELECT rekanan_id, rekanan_name FROM mst_rekanan
        WHERE channel_matches(channel_id, $1) AND (%s) ORDER BY rekanan_id', criteria_sql(criteria))
    USING channel;
END $$;

CREATE FUNCTION adm03_mststrukturunit_select(criteria text, channel text)
RETURNS TABLE (strukturunit_id varchar, strukturunit_name varchar)
LANGUAGE plpgsql AS $$
BEGIN
    RETURN QUERY EXECUTE format('SELECT strukturunit_id, strukturunit_name FROM mst_strukturunit
        WHERE channel_matches(channel_id, $1) AND (%s) ORDER BY strukturunit_id', criteria_sql(criteria))
    USING channel;
END $$;
