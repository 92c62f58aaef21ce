#!/usr/bin/env python3
"""Stand-in for Microsoft SQL Server, for tests and local runs (SQL Server can't be had here).

Speaks TDS 7.4 to Mono's System.Data.SqlClient (and FreeTDS's ODBC driver) on 127.0.0.1 (port 1433, --port to change) and hands
every statement on to SQLite through Python's built-in sqlite3: one database file per database,
<name>.sqlite in the --data folder (master.sqlite always exists). It stores and queries for real.

    python3 stubs/sqlserver/tds_server.py --data DIR [--port 1433] [--host 127.0.0.1] [--password PW] [-v]

Protocol: PRELOGIN (no encryption), LOGIN7 (any user; the password given with --password, else any; a database that doesn't exist
fails the login with 4060), SQL batches, RPC sp_executesql with named parameters (or unnamed, as FreeTDS
sends them), sp_prepare/sp_prepexec/sp_execute/sp_unprepare, the ODBC catalog procedures sp_tables, sp_columns and
sp_stored_procedures (the stand-in keeps no procedures) by RPC or EXEC, transaction
manager requests, the pooled-connection reset flag, ATTENTION.
T-SQL is translated to SQLite (see translate()): [names], N'..', case-insensitive names and text
(COLLATE NOCASE), string +, GETDATE, DATEDIFF/DATEADD/DATEPART, STR, CONVERT/CAST (style 101..),
ISNULL, LEN, TOP n, OBJECT_ID, syscolumns/sysobjects/INFORMATION_SCHEMA views, `delete T where`,
`5and`, date literals in US culture formats (stored as 'yyyy-mm-dd hh:mm:ss.fff' so they compare
and sort), IDENTITY and SET IDENTITY_INSERT, CREATE/DROP DATABASE, USE, BACKUP/RESTORE (sqlite
copies; a path like C:\\dir\\x.bak means /dir/x.bak), sp_rename, IF .. EXEC('..'), ALTER TABLE
ADD/DROP of columns and constraints, table hints. Result column types come from the declared
column types. Errors carry SQL Server's numbers and leave an open transaction usable.
"""
import argparse, datetime as dt, os, re, socketserver, sqlite3, struct, sys, threading, urllib.parse, uuid

VERBOSE = False
PASSWORD = None
SERVER = 'STANDIN'
COLLATION = bytes([0x09, 0x04, 0xD0, 0x00, 0x34])        # SQL_Latin1_General_CP1_CI_AS


class TSQLError(Exception):
    def __init__(self, number, msg, cls=16):
        super().__init__(msg)
        self.number, self.msg, self.cls = number, msg, cls


def unsupported(what):
    return TSQLError(50000, 'Not supported by the SQL Server stand-in: ' + what)


# ---------------------------------------------------------------- dates
EPOCH = dt.datetime(1900, 1, 1)
ISO_RE = re.compile(r'(\d{4})-(\d{1,2})-(\d{1,2})(?:[ T](\d{1,2}):(\d\d)(?::(\d\d)(?:\.(\d{1,7}))?)?)?$')
US_RE = re.compile(r'(\d{1,2})([/-])(\d{1,2})\2(\d{4})(?:\s+(\d{1,2}):(\d\d)(?::(\d\d)(?:\.(\d{1,7}))?)?\s*([AaPp][Mm])?)?$')


def parse_date(s):
    """A datetime for ISO text or US-culture text ('3/14/2024 2:05:00 PM', '03/14/2024 14:05:00'),
    None when s isn't date-shaped; TSQLError 242 when it is but out of range."""
    s = s.strip()
    m = ISO_RE.match(s)
    if m:
        y, mo, d, h, mi, sec, fr = m.groups()
    else:
        m = US_RE.match(s)
        if not m:
            return None
        mo, _, d, y, h, mi, sec, fr, ap = m.groups()
        if ap and h:
            h = int(h) % 12 + (12 if ap.upper() == 'PM' else 0)
    try:
        v = dt.datetime(int(y), int(mo), int(d), int(h or 0), int(mi or 0), int(sec or 0),
                        int((fr or '0').ljust(6, '0')[:6]))
    except ValueError:
        v = None
    if v is None or v.year < 1753:
        raise TSQLError(242, 'The conversion of a varchar data type to a datetime data type resulted '
                             'in an out-of-range value.')
    return v


def canon(v):
    return '%04d-%02d-%02d %02d:%02d:%02d.%03d' % (v.year, v.month, v.day, v.hour, v.minute, v.second,
                                                  v.microsecond // 1000)


def to_dt(v):
    if v is None or isinstance(v, dt.datetime):
        return v
    if isinstance(v, (int, float)) or v.strip() == '':              # '' is 1900-01-01, as on SQL Server
        return EPOCH + dt.timedelta(days=v or 0)
    d = parse_date(str(v))
    if d is None:
        raise TSQLError(241, 'Conversion failed when converting date and/or time from character string.')
    return d


def date_literal(s, strict=True):
    """Date-shaped text becomes the stored form; other text is left alone."""
    try:
        d = parse_date(s) if len(s) <= 30 else None
    except TSQLError:
        if strict:
            raise
        return s
    return s if d is None else canon(d)


# ---------------------------------------------------------------- T-SQL functions (sqlite UDFs)
PARTS = {'year': 'year', 'yy': 'year', 'yyyy': 'year', 'quarter': 'quarter', 'qq': 'quarter', 'q': 'quarter',
         'month': 'month', 'mm': 'month', 'm': 'month', 'dayofyear': 'day', 'dy': 'day', 'y': 'day',
         'day': 'day', 'dd': 'day', 'd': 'day', 'week': 'week', 'wk': 'week', 'ww': 'week',
         'weekday': 'weekday', 'dw': 'weekday', 'hour': 'hour', 'hh': 'hour', 'minute': 'minute', 'mi': 'minute',
         'n': 'minute', 'second': 'second', 'ss': 'second', 's': 'second', 'millisecond': 'ms', 'ms': 'ms'}
UNIT = {'day': 86400, 'hour': 3600, 'minute': 60, 'second': 1, 'ms': 0.001}


def part_of(p):
    p = PARTS.get(str(p).lower())
    if not p:
        raise TSQLError(155, "'%s' is not a recognized datediff option." % p)
    return p


def f_datediff(p, a, b):
    if a is None or b is None:
        return None
    p, a, b = part_of(p), to_dt(a), to_dt(b)
    if p == 'year':
        return b.year - a.year
    if p == 'quarter':
        return b.year * 4 + (b.month - 1) // 3 - a.year * 4 - (a.month - 1) // 3
    if p == 'month':
        return b.year * 12 + b.month - a.year * 12 - a.month
    if p == 'week':
        return ((b.toordinal() - (b.isoweekday() % 7)) - (a.toordinal() - (a.isoweekday() % 7))) // 7
    if p == 'ms':
        return round((b - a).total_seconds() * 1000)
    unit = UNIT[p if p != 'weekday' else 'day']
    fl = lambda d: (d.toordinal() * 86400 + d.hour * 3600 + d.minute * 60 + d.second) // unit
    return int(fl(b) - fl(a))


def f_dateadd(p, n, d):
    if n is None or d is None:
        return None
    p, d, n = part_of(p), to_dt(d), int(n)
    if p in ('year', 'quarter', 'month'):
        m = d.month - 1 + n * {'year': 12, 'quarter': 3, 'month': 1}[p]
        y, m = d.year + m // 12, m % 12 + 1
        last = ((dt.date(y + m // 12, m % 12 + 1, 1)) - dt.timedelta(days=1)).day
        return canon(d.replace(year=y, month=m, day=min(d.day, last)))
    return canon(d + dt.timedelta(seconds=n * (7 * 86400 if p == 'week' else UNIT.get(p, 86400))))


def f_datepart(p, d):
    if d is None:
        return None
    p, d = part_of(p), to_dt(d)
    return {'year': d.year, 'quarter': (d.month - 1) // 3 + 1, 'month': d.month, 'day': d.day,
            'week': int(d.strftime('%U')) + 1, 'weekday': d.isoweekday() % 7 + 1, 'hour': d.hour,
            'minute': d.minute, 'second': d.second, 'ms': d.microsecond // 1000}[p]


def f_str(x, length=10, dec=0):
    if x is None:
        return None
    s = '%.*f' % (int(dec), float(x))
    return '*' * int(length) if len(s) > int(length) else s.rjust(int(length))


def f_convert(typ, v, style=None):
    if v is None:
        return None
    m = re.match(r'\s*(\w+)\s*(?:\(\s*(\w+))?', typ.lower())
    base, n = m.group(1), m.group(2)
    if base in INTS or base == 'bit':
        return to_int(v) if base != 'bit' else (1 if to_num(v) else 0)
    if base in FLOATS:
        return float(to_num(v))
    if base in DATES:
        return canon(to_dt(v))
    if base in TEXTS:
        if isinstance(v, str) and (style is not None or re.match(r'\d{4}-\d\d-\d\d \d\d:\d\d:\d\d\.\d{3}$', v)):
            d = None
            try:
                d = parse_date(v)
            except TSQLError:
                pass
            if d:
                st = int(style or 0) % 100
                v = {1: '%m/%d/%Y', 3: '%d/%m/%Y', 10: '%m-%d-%Y', 12: '%Y%m%d', 8: '%H:%M:%S', 20: '%Y-%m-%d %H:%M:%S',
                     23: '%Y-%m-%d'}.get(st) or ('%b %d %Y %I:%M%p' if st != 21 else None)
                v = d.strftime(v) if v else canon(d)
        v = to_str(v)
        return v[:int(n)] if n and n.isdigit() else (v[:30] if n is None else v)
    return v


UDFS = {
    'tsql_getdate': (0, lambda: canon(dt.datetime.now())),
    'tsql_getutcdate': (0, lambda: canon(dt.datetime.utcnow())),
    'tsql_datediff': (3, f_datediff), 'tsql_dateadd': (3, f_dateadd), 'tsql_datepart': (2, f_datepart),
    'tsql_str': (-1, f_str), 'tsql_convert': (-1, f_convert),
    'tsql_len': (1, lambda s: None if s is None else len(to_str(s).rstrip(' '))),
    'tsql_charindex': (-1, lambda a, b, st=1: None if a is None or b is None else
                       to_str(b).lower().find(to_str(a).lower(), max(int(st) - 1, 0)) + 1),
    'tsql_left': (2, lambda s, n: None if s is None else to_str(s)[:max(int(n), 0)]),
    'tsql_right': (2, lambda s, n: None if s is None else (to_str(s)[-int(n):] if int(n) > 0 else '')),
    'tsql_newid': (0, lambda: str(uuid.uuid4()).upper()),
    'tsql_objname': (1, lambda s: None if s is None else re.split(r'\.', str(s))[-1].strip('[]"')),
}

# ---------------------------------------------------------------- values and declared types
INTS = {'tinyint': 1, 'smallint': 2, 'int': 4, 'integer': 4, 'bigint': 8}
FLOATS = {'real', 'float', 'double', 'decimal', 'numeric', 'money', 'smallmoney'}
DATES = {'datetime', 'smalldatetime', 'date', 'datetime2', 'datetimeoffset'}
TEXTS = {'char', 'varchar', 'nchar', 'nvarchar', 'text', 'ntext', 'sysname', 'xml', 'uniqueidentifier'}
BINS = {'image', 'varbinary', 'binary', 'blob', 'timestamp'}
CANON_RE = re.compile(r'\d{4}-\d\d-\d\d \d\d:\d\d:\d\d\.\d{3}$')


def to_num(v):
    if isinstance(v, (int, float)) or v is None:
        return v
    s = to_str(v).strip()
    if s == '':
        return 0
    try:
        return float(s) if re.search(r'[.eE]', s) else int(s)
    except ValueError:
        raise TSQLError(245, "Conversion failed when converting the varchar value '%s' to data type int." % s)


def to_int(v):
    v = to_num(v)
    return v if v is None else int(v)


def to_str(v):
    if isinstance(v, bytes):
        return '0x' + v.hex().upper()
    if isinstance(v, float):
        return '%.15g' % v
    return v if isinstance(v, str) else str(v)


def ulen(s):
    return len(s.encode('utf-16-le')) // 2


def plp(b):
    return struct.pack('<QI', len(b), len(b)) + b + b'\0\0\0\0' if b else b'\0' * 12


def column(decl, vals):
    """(TYPE_INFO bytes, value encoder, converted values) for a result column."""
    d = (decl or '').lower()
    base = re.match(r'\s*([a-z0-9_]*)', d).group(1)
    m = re.search(r'\((\d+)', d)
    n = int(m.group(1)) if m else None
    nn = [v for v in vals if v is not None]
    if base in INTS or base == 'bit':
        kind = base
    elif base in FLOATS or base in DATES or base in TEXTS or base in BINS:
        kind = base
    elif nn and all(isinstance(v, int) for v in nn):
        kind = 'int'
    elif nn and all(isinstance(v, (int, float)) for v in nn):
        kind = 'float'
    elif nn and all(isinstance(v, str) and CANON_RE.match(v) for v in nn):
        kind = 'datetime'
    elif nn and all(isinstance(v, bytes) for v in nn):
        kind = 'varbinary'
    elif nn:
        kind = 'nvarchar'
    else:
        kind = 'int'
    if kind == 'bit':
        cv = [None if v is None else (1 if to_num(v) else 0) for v in vals]
        return b'\x68\x01', lambda v: b'\0' if v is None else b'\x01' + bytes([v]), cv
    if kind in INTS:
        cv = [to_int(v) for v in vals]
        size = INTS[kind]
        for lo, hi, sz in ((0, 255, 1), (-2 ** 15, 2 ** 15 - 1, 2), (-2 ** 31, 2 ** 31 - 1, 4), (-2 ** 63, 2 ** 63 - 1, 8)):
            if sz >= size and all(lo <= v <= hi for v in cv if v is not None):
                size = sz
                break
        fmt = {1: '<B', 2: '<h', 4: '<i', 8: '<q'}[size]
        return bytes([0x26, size]), lambda v: b'\0' if v is None else bytes([size]) + struct.pack(fmt, v), cv
    if kind in FLOATS:
        cv = [None if v is None else float(to_num(v)) for v in vals]
        size, fmt = (4, '<f') if kind == 'real' else (8, '<d')
        return bytes([0x6D, size]), lambda v: b'\0' if v is None else bytes([size]) + struct.pack(fmt, v), cv
    if kind in DATES:
        def enc(v):
            if v is None:
                return b'\0'
            delta = v - EPOCH
            ticks = round((delta.seconds + delta.microseconds / 1e6) * 300)
            days = delta.days + ticks // 25920000
            return b'\x08' + struct.pack('<iI', days, ticks % 25920000)
        return b'\x6F\x08', enc, [to_dt(v) for v in vals]
    if kind in BINS or kind == 'varbinary':
        cv = [v if v is None or isinstance(v, bytes) else to_str(v).encode() for v in vals]
        return b'\xA5\xff\xff', lambda v: b'\xff' * 8 if v is None else plp(v), cv
    cv = [None if v is None else to_str(v) for v in vals]
    if base in ('char', 'nchar') and n:
        cv = [v if v is None else v.ljust(n) for v in cv]
    longest = max([ulen(v) for v in cv if v is not None] or [1])
    size = max(n or 1, longest) if base in TEXTS else max(4000, longest)
    if size > 4000 or base in ('text', 'ntext', 'xml'):
        return b'\xE7\xff\xff' + COLLATION, lambda v: b'\xff' * 8 if v is None else plp(v.encode('utf-16-le')), cv
    return (b'\xE7' + struct.pack('<H', max(size, 1) * 2) + COLLATION,
            lambda v: b'\xff\xff' if v is None else struct.pack('<H', len(v.encode('utf-16-le'))) + v.encode('utf-16-le'),
            cv)


# ---------------------------------------------------------------- tokens
TOKEN_RE = re.compile(r"""(?P<ws>\s+|--[^\n]*|/\*.*?\*/)|(?P<str>[Nn]?'(?:[^']|'')*')|(?P<br>\[(?:[^\]]|\]\])*\])
    |(?P<dq>"(?:[^"]|"")*")|(?P<var>@@?[\w#$@]+)|(?P<num>0[xX][0-9a-fA-F]*|(?:\d+\.?\d*|\.\d+)(?:[eE][+-]?\d+)?)
    |(?P<id>[^\W\d][\w#$@]*|\#[\w#$@]+)|(?P<op><>|!=|<=|>=|!<|!>|\|\||\S)""", re.S | re.X)
STARTERS = {'SELECT', 'INSERT', 'UPDATE', 'DELETE', 'CREATE', 'ALTER', 'DROP', 'USE', 'SET', 'IF', 'EXEC', 'EXECUTE',
            'BACKUP', 'RESTORE', 'DECLARE', 'BEGIN', 'COMMIT', 'ROLLBACK', 'TRUNCATE', 'PRINT', 'WHILE', 'RETURN',
            'GRANT', 'SP_RENAME'}
HINTS = {'NOLOCK', 'HOLDLOCK', 'TABLOCK', 'TABLOCKX', 'UPDLOCK', 'ROWLOCK', 'PAGLOCK', 'XLOCK', 'READPAST',
         'READUNCOMMITTED', 'READCOMMITTED', 'REPEATABLEREAD', 'SERIALIZABLE', 'NOWAIT'}
STRFUNCS = {'RTRIM', 'LTRIM', 'STR', 'UPPER', 'LOWER', 'SUBSTRING', 'SUBSTR', 'LEFT', 'RIGHT', 'REPLACE', 'CHAR',
            'NCHAR', 'TRIM', 'TSQL_STR', 'TSQL_LEFT', 'TSQL_RIGHT'}
RENAMES = {'ISNULL': 'ifnull', 'LEN': 'tsql_len', 'STR': 'tsql_str', 'CHARINDEX': 'tsql_charindex', 'LEFT': 'tsql_left',
           'RIGHT': 'tsql_right', 'GETDATE': 'tsql_getdate', 'SYSDATETIME': 'tsql_getdate', 'GETUTCDATE': 'tsql_getutcdate',
           'SCOPE_IDENTITY': 'last_insert_rowid', 'NEWID': 'tsql_newid', 'DATALENGTH': 'length'}
CATALOG = {'columns': 'INFORMATION_SCHEMA_COLUMNS', 'tables': 'INFORMATION_SCHEMA_TABLES', 'objects': 'sysobjects'}


def tokenize(sql):
    return [(m.lastgroup, m.group()) for m in TOKEN_RE.finditer(sql) if m.lastgroup != 'ws']


def kw(t):
    return t[1].upper() if t and t[0] == 'id' else None


def val(t):
    k, s = t
    if k == 'br':
        return s[1:-1].replace(']]', ']')
    if k == 'dq':
        return s[1:-1].replace('""', '"')
    if k == 'str':
        return s[s.index("'") + 1:-1].replace("''", "'")
    return s


def qid(name):
    return '"' + name.replace('"', '""') + '"'


def qstr(s):
    return "'" + s.replace("'", "''") + "'"


def match(toks, i):
    depth = 0
    for j in range(i, len(toks)):
        depth += {'(': 1, ')': -1}.get(toks[j][1], 0) if toks[j][0] == 'op' else 0
        if depth == 0:
            return j
    raise TSQLError(102, "Incorrect syntax near '('.")


def split_commas(toks):
    out, cur, depth = [], [], 0
    for t in toks:
        if t[0] == 'op' and t[1] in '()':
            depth += 1 if t[1] == '(' else -1
        if depth == 0 and t == ('op', ','):
            out.append(cur)
            cur = []
        else:
            cur.append(t)
    return out + [cur] if cur else out


def qualified(toks, i):
    """Last part of a dotted name at toks[i] (db.dbo.T, [dbo].[T], T) and the index after it."""
    name = None
    while i < len(toks) and (toks[i][0] in ('id', 'br', 'dq') or toks[i] == ('op', '.')):
        if toks[i][0] != 'op':
            name = val(toks[i])
            if i + 1 < len(toks) and toks[i + 1] == ('op', '.'):
                i += 1
            else:
                return name, i + 1
        i += 1
    if name is None:
        raise TSQLError(102, "Incorrect syntax near '%s'." % (toks[i][1] if i < len(toks) else ''))
    return name, i


def split_statements(toks):
    """T-SQL needs no separators: a new statement starts at a statement keyword at depth 0."""
    stmts, cur, depth, first, seen, if_state = [], [], 0, None, set(), 0
    for t in toks:
        k = kw(t)
        if t[0] == 'op' and t[1] in '();':
            if t[1] == ';' and depth == 0:
                if cur:
                    stmts.append(cur)
                cur, first, seen, if_state = [], None, set(), 0
                continue
            depth += 1 if t[1] == '(' else (-1 if t[1] == ')' else 0)
        if depth == 0 and k == 'ELSE' and if_state == 2:
            if_state = 1
        elif depth == 0 and k in STARTERS and cur:
            prev = kw(cur[-1]) or cur[-1][1]
            cont = (prev in ('EXEC', 'EXECUTE') or (k in ('DELETE', 'UPDATE') and prev == 'ON') or
                    (k == 'SET' and (first == 'UPDATE' or prev in ('DELETE', 'UPDATE'))) or
                    (k == 'SELECT' and (prev in ('UNION', 'ALL', 'EXCEPT', 'INTERSECT', 'AS') or
                                        (first == 'INSERT' and not seen & {'SELECT', 'VALUES'}))) or
                    (k in ('EXEC', 'EXECUTE') and first == 'INSERT' and not seen & {'SELECT', 'VALUES'}) or
                    (k == 'DROP' and first == 'ALTER') or
                    (first == 'WITH' and not seen & {'SELECT', 'INSERT', 'UPDATE', 'DELETE'}))
            if if_state == 1 and not cont:
                cont, if_state, first, seen = True, 2, k, set()
            if not cont:
                stmts.append(cur)
                cur, first, seen, if_state = [], None, set(), 0
        if not cur:
            first = k
            if_state = 1 if k == 'IF' else 0
        if depth == 0 and k:
            seen.add(k)
        cur.append(t)
    return stmts + [cur] if cur else stmts


ODBC_TYPES = {'bit': (-7, 1), 'tinyint': (-6, 3), 'smallint': (5, 5), 'int': (4, 10), 'integer': (4, 10), 'bigint': (-5, 19),
              'real': (7, 24), 'float': (6, 53), 'decimal': (3, 18), 'numeric': (2, 18), 'money': (3, 19), 'datetime': (11, 23),
              'char': (1, 1), 'varchar': (12, 1), 'nchar': (-8, 1), 'nvarchar': (-9, 1), 'text': (-1, 2147483647),
              'ntext': (-10, 1073741823), 'image': (-4, 2147483647), 'varbinary': (-3, 1), 'uniqueidentifier': (-11, 36)}
RPC_IDS = {10: 'sp_executesql', 11: 'sp_prepare', 12: 'sp_execute', 13: 'sp_prepexec', 15: 'sp_unprepare'}


def bind(params, args, defs):
    """Parameter values by name: their own names, or (unnamed, as FreeTDS sends them) the names declared in defs."""
    names = [n for n, _ in params] if params and params[0][0] else re.findall(r'@\w+', defs or '')
    return {n.lstrip('@').lower(): v for n, v in zip(names, args)}


class Param(str):
    pass


# ---------------------------------------------------------------- databases on disk
class Catalog:
    def __init__(self, folder):
        self.dir = os.path.abspath(folder)
        self.lock = threading.Lock()
        os.makedirs(self.dir, exist_ok=True)
        if not self.path('master'):
            self.create('master')

    def names(self):
        return {urllib.parse.unquote(f[:-7]): os.path.join(self.dir, f) for f in os.listdir(self.dir) if f.endswith('.sqlite')}

    def find(self, name):
        """(real name, path) of a database, the name compared case-insensitively."""
        for n, p in self.names().items():
            if n.lower() == name.lower():
                return n, p
        return None, None

    def path(self, name):
        return self.find(name)[1]

    def create(self, name):
        with self.lock:
            if self.path(name):
                raise TSQLError(1801, "Database '%s' already exists. Choose a different database name." % name)
            p = os.path.join(self.dir, urllib.parse.quote(name, safe=' ') + '.sqlite')
            c = sqlite3.connect(p)
            c.execute('PRAGMA journal_mode=WAL')
            c.close()
            return p


def host_path(p, base):
    """A backup device path as this machine sees it: backslashes become slashes, a drive letter goes."""
    p = re.sub(r'^[A-Za-z]:', '', p.replace('\\', '/'))
    return os.path.normpath(p if os.path.isabs(p) else os.path.join(base, p))


DECL_CACHE = {}
TEMP_VIEWS = [
    """CREATE TEMP VIEW INFORMATION_SCHEMA_COLUMNS AS SELECT {db} AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA,
       m.name COLLATE NOCASE AS TABLE_NAME, p.name COLLATE NOCASE AS COLUMN_NAME, p.cid + 1 AS ORDINAL_POSITION,
       p.dflt_value AS COLUMN_DEFAULT, CASE WHEN p."notnull" THEN 'NO' ELSE 'YES' END AS IS_NULLABLE,
       lower(CASE WHEN instr(p.type, '(') THEN substr(p.type, 1, instr(p.type, '(') - 1) ELSE p.type END) AS DATA_TYPE
       FROM main.sqlite_master m JOIN pragma_table_info(m.name) p WHERE m.type = 'table' AND m.name NOT LIKE 'sqlite%'""",
    """CREATE TEMP VIEW INFORMATION_SCHEMA_TABLES AS SELECT {db} AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA,
       name COLLATE NOCASE AS TABLE_NAME, CASE type WHEN 'view' THEN 'VIEW' ELSE 'BASE TABLE' END AS TABLE_TYPE
       FROM main.sqlite_master WHERE type IN ('table', 'view') AND name NOT LIKE 'sqlite%'""",
    """CREATE TEMP VIEW syscolumns AS SELECT m.rootpage AS id, p.name COLLATE NOCASE AS name, p.cid + 1 AS colid,
       p.type AS type, 1 - p."notnull" AS isnullable FROM main.sqlite_master m JOIN pragma_table_info(m.name) p
       WHERE m.type = 'table'""",
    """CREATE TEMP VIEW sysobjects AS SELECT rootpage AS id, name COLLATE NOCASE AS name,
       CASE type WHEN 'table' THEN 'U' WHEN 'view' THEN 'V' ELSE 'K' END AS xtype FROM main.sqlite_master
       WHERE name NOT LIKE 'sqlite%'"""]


# ---------------------------------------------------------------- one client connection
class Session:
    spids = iter(range(51, 10 ** 9))

    def __init__(self, cat, sock):
        self.cat, self.sock, self.spid = cat, sock, next(Session.spids)
        self.conn = self.path = self.db = None
        self.pktsize, self.trancount, self.nocount, self.fmtonly = 4096, 0, False, False
        self.desc, self.udf_error, self.handles = b'\0' * 8, None, []

    # -- the sqlite connection of the current database
    def open(self, name):
        real, path = self.cat.find(name)
        if not path:
            raise TSQLError(911, "Database '%s' does not exist. Make sure that the name is entered correctly." % name)
        if path != self.path:
            if self.conn is not None and self.conn.in_transaction:
                raise unsupported('USE of another database inside a transaction')
            if self.conn is not None:
                self.conn.close()
            c = sqlite3.connect(path, timeout=30, isolation_level=None, check_same_thread=False)
            c.execute('PRAGMA foreign_keys=ON')
            for fn, (nargs, f) in UDFS.items():
                c.create_function(fn, nargs, self.guard(f))
            for v in TEMP_VIEWS:
                c.execute(v.format(db=qstr(real)))
            self.conn, self.path = c, path
        old, self.db = self.db, real
        return env(1, real, old or 'master')

    def guard(self, f):
        def call(*a):
            try:
                return f(*a)
            except TSQLError as e:
                self.udf_error = e
                raise
        return call

    def close(self):
        if self.conn:
            self.conn.close()

    def sql(self, sql, args=()):
        try:
            return self.conn.execute(sql, args)
        except sqlite3.Error as e:
            raise self.map_error(e, sql)

    def map_error(self, e, sql=''):
        if self.udf_error:
            e, self.udf_error = self.udf_error, None
            return e
        s = str(e)
        verb = (sql.split() or ['INSERT'])[0].upper()
        for pat, num, msg in (
                (r'no such table: (?:\w+\.)?(.+)', 208, "Invalid object name '%s'."),
                (r'no such column: (.+)', 207, "Invalid column name '%s'."),
                (r'UNIQUE constraint failed: (?:index \'(.*)\'|(\w+))', 2627,
                 "Violation of PRIMARY KEY constraint. Cannot insert duplicate key in object 'dbo.%s'."),
                (r'FOREIGN KEY constraint failed()', 547, verb + ' statement conflicted with a FOREIGN KEY constraint.%s'),
                (r'NOT NULL constraint failed: (.+)', 515, "Cannot insert the value NULL into column '%s'; column does not allow nulls."),
                (r'(?:table|index|view) "?(.+?)"? already exists', 2714, "There is already an object named '%s' in the database."),
                (r'near "(.*)": syntax error', 102, "Incorrect syntax near '%s'."),
                (r'incomplete input()', 102, 'Incorrect syntax near the end of the batch.%s'),
                (r'duplicate column name: (.+)', 2705, "Column names in each table must be unique. Column name '%s' is specified more than once."),
                (r'You did not supply a value for binding parameter :?(.+)\.', 137, 'Must declare the scalar variable "@%s".'),
                (r'no such function: (.+)', 195, "'%s' is not a recognized built-in function name."),
                (r'ambiguous column name: (.+)', 209, "Ambiguous column name '%s'."),
                (r'(\d+ values for \d+ columns|has \d+ columns but \d+ values)', 213, 'Column name or number of supplied values does not match table definition. (%s)'),
                (r'database is locked()', 1222, 'Lock request time out period exceeded.%s')):
            m = re.search(pat, s)
            if m:
                return TSQLError(num, msg % next((g for g in m.groups() if g is not None), ''), 14 if num == 2627 else 16)
        return TSQLError(50000, s)

    def schema(self):
        """{lower column name: True when every table declares it as text} (used to read + as ||)."""
        key = ('text', self.path, self.sql('PRAGMA schema_version').fetchone()[0])
        if key not in DECL_CACHE:
            cols = {}
            for name, typ in self.sql("SELECT p.name, p.type FROM sqlite_master m JOIN pragma_table_info(m.name) p "
                                      "WHERE m.type = 'table'"):
                base = re.match(r'\s*(\w*)', typ.lower()).group(1)
                cols[name.lower()] = cols.get(name.lower(), True) and base in TEXTS
            DECL_CACHE[key] = cols
        return DECL_CACHE[key]

    def decltypes(self, sql, n):
        """Declared types of a SELECT's columns (a temporary view of it reports them)."""
        key = (self.path, self.sql('PRAGMA schema_version').fetchone()[0], sql)
        if key not in DECL_CACHE:
            try:
                self.conn.execute('CREATE TEMP VIEW tsql__types AS ' + sql)
                DECL_CACHE[key] = [r[2] for r in self.conn.execute('PRAGMA temp.table_info(tsql__types)')]
            except sqlite3.Error:
                DECL_CACHE[key] = []
            finally:
                self.conn.execute('DROP VIEW IF EXISTS temp.tsql__types')
            if len(DECL_CACHE) > 5000:
                DECL_CACHE.clear()
        r = DECL_CACHE.get(key, [])
        return r if len(r) == n else [''] * n

    # -- T-SQL -> SQLite for one statement's tokens
    def translate(self, toks, params):
        toks, out, depth, limits, i = list(toks), [], 0, {}, 0

        while i < len(toks):
            k, t = toks[i]
            K = t.upper() if k == 'id' else None
            nxt = toks[i + 1] if i + 1 < len(toks) else ('', '')
            if k == 'str':
                out.append(qstr(date_literal(val(toks[i]))))
            elif k == 'raw':
                out.append(t)
            elif k == 'var':
                if t[1:].lower() in params:
                    out.append(Param('@' + t[1:].lower()))
                else:
                    raise TSQLError(137, 'Must declare the scalar variable "%s".' % t)
            elif k == 'num':
                out.append("X'%s'" % t[2:] if t[:2].lower() == '0x' else t)
            elif k in ('id', 'br', 'dq') and nxt == ('op', '.') and val(toks[i]).lower() in ('dbo', 'information_schema', 'sys'):
                if val(toks[i]).lower() != 'dbo' and i + 2 < len(toks):
                    toks[i + 2] = ('br', '[%s]' % CATALOG.get(val(toks[i + 2]).lower(), val(toks[i + 2])))
                i += 2
                continue
            elif K in ('DATEDIFF', 'DATEADD', 'DATEPART', 'DATENAME') and nxt[1] == '(':
                out += ['tsql_' + K.lower().replace('datename', 'datepart'), '(', qstr(val(toks[i + 2]))]
                depth += 1
                i += 3
                continue
            elif K in ('YEAR', 'MONTH', 'DAY') and nxt[1] == '(':
                out += ['tsql_datepart', '(', qstr(K.lower()), ',']
                depth += 1
                i += 2
                continue
            elif K in ('CONVERT', 'CAST', 'OBJECT_ID') and nxt[1] == '(':
                j = match(toks, i + 1)
                args = split_commas(toks[i + 2:j])
                if K == 'CAST':
                    a = args[0]
                    at = max(n for n, x in enumerate(a) if kw(x) == 'AS')
                    args = [a[at + 1:], a[:at]]
                if K == 'OBJECT_ID':
                    new = tokenize("(SELECT rootpage FROM main.sqlite_master WHERE type IN ('table','view') AND name = "
                                   "tsql_objname(") + args[0] + tokenize(') COLLATE NOCASE)')
                else:
                    typ = ''.join(val(x) for x in args[0])
                    new = [('id', 'tsql_convert'), ('op', '('), ('raw', qstr(typ)), ('op', ',')] + args[1]
                    new += ([('op', ',')] + args[2] if len(args) > 2 else []) + [('op', ')')]
                toks[i:j + 1] = [('raw', qstr(val(x))) if x[0] == 'str' and K == 'OBJECT_ID' else x for x in new]
                continue
            elif K in RENAMES and nxt[1] == '(':
                out.append(RENAMES[K])
            elif K == 'CURRENT_TIMESTAMP':
                out.append('tsql_getdate()')
            elif K == 'TOP' and out and out[-1].upper() in ('SELECT', 'DISTINCT', 'ALL'):
                j = i + 1
                if nxt[1] == '(':
                    j = match(toks, i + 1)
                    n = toks[i + 2]
                else:
                    n = nxt
                n = params.get(n[1][1:].lower()) if n[0] == 'var' else n[1]
                if kw(toks[j + 1] if j + 1 < len(toks) else None) == 'PERCENT':
                    j += 1
                else:
                    limits[depth] = int(n)
                i = j + 1
                continue
            elif K == 'WITH' and nxt[1] == '(' and all(kw(x) in HINTS or x[1] == ',' for x in toks[i + 2:match(toks, i + 1)]):
                i = match(toks, i + 1) + 1
                continue
            elif K == 'COLLATE':
                out += ['COLLATE', 'BINARY' if re.search(r'_CS_|_BIN', nxt[1], re.I) else 'NOCASE']
                i += 2
                continue
            elif k in ('br', 'dq'):
                out.append(qid(val(toks[i])))
            elif k == 'op':
                if t == '(':
                    depth += 1
                elif t == ')':
                    if depth in limits:
                        out.append('LIMIT %d' % limits.pop(depth))
                    depth -= 1
                elif t == '+' and self.concat(toks, i, params):
                    t = '||'
                out.append({'!<': '>=', '!>': '<='}.get(t, t))
            else:
                out.append(t)
            i += 1
        if 0 in limits:
            out.append('LIMIT %d' % limits[0])
        return ' '.join(out), ' '.join('NULL' if isinstance(p, Param) else p for p in out)

    def concat(self, toks, i, params):
        """Whether the + at toks[i] joins strings: an operand is a string literal, a string function, a text
        parameter or a column that every table declares as text."""
        at = lambda j: toks[j] if 0 <= j < len(toks) else ('', '')
        if i == 0 or (toks[i - 1][0] == 'op' and toks[i - 1][1] != ')'):
            return False
        j = i + 1
        while at(j + 1) == ('op', '.'):
            j += 2
        left, lcall = toks[i - 1], False
        if left == ('op', ')'):
            depth, b = 0, i - 1
            for b in range(i - 1, -1, -1):
                depth += {')': 1, '(': -1}.get(toks[b][1], 0) if toks[b][0] == 'op' else 0
                if depth == 0:
                    break
            left, lcall = (at(b - 1), True) if at(b - 1)[0] == 'id' else (at(b + 1), False)
        for t, call in ((left, lcall), (at(j), at(j + 1) == ('op', '('))):
            if t[0] in ('str', 'raw') or (t[0] == 'var' and isinstance(params.get(t[1][1:].lower()), str)):
                return True
            if t[0] == 'id' and call:
                if t[1].upper() in STRFUNCS:
                    return True
            elif t[0] in ('id', 'br', 'dq') and self.schema().get(val(t).lower()):
                return True
        return False

    def run(self, toks, params, curcmd=0):
        sql, sql_null = self.translate(toks, params)
        if VERBOSE:
            print('  sqlite:', sql, file=sys.stderr)
        cur = self.conn.cursor()
        try:
            cur.execute(sql, params)
            rows = cur.fetchall() if cur.description else None
        except sqlite3.Error as e:
            raise self.map_error(e, sql)
        if rows is None:
            return [('count', curcmd, cur.rowcount)]
        names = [d[0] for d in cur.description]
        simple = kw(toks[0]) in ('SELECT', 'WITH')
        return [('rows', names, self.decltypes(sql_null, len(names)) if simple else [''] * len(names), rows)]

    # -- statements
    def execute(self, st, params):
        k0, k1 = kw(st[0]), kw(st[1]) if len(st) > 1 else None
        if k0 == 'USE':
            return [('env', self.open(qualified(st, 1)[0])), ('none',)]
        if k0 in ('CREATE', 'DROP') and k1 == 'DATABASE':
            name = qualified(st, 2)[0]
            if self.trancount:
                raise TSQLError(226, '%s DATABASE statement not allowed within multi-statement transaction.' % k0)
            if k0 == 'CREATE':
                self.cat.create(name)
            else:
                path = self.cat.path(name)
                if not path:
                    raise TSQLError(3701, "Cannot drop the database '%s', because it does not exist." % name)
                if path == self.path or name.lower() == 'master':
                    raise TSQLError(3702, "Cannot drop database '%s' because it is currently in use." % name)
                for ext in ('', '-wal', '-shm'):
                    if os.path.exists(path + ext):
                        os.remove(path + ext)
            return [('none',)]
        if k0 == 'CREATE' and k1 == 'TABLE':
            return self.create_table(st, params)
        if k0 == 'DROP' and k1 == 'TABLE':
            for name in [qualified(x, 0)[0] for x in split_commas(st[2:]) if x[0][1].upper() not in ('IF', 'EXISTS')]:
                refs = [r for r in self.sql("SELECT m.name FROM sqlite_master m JOIN pragma_foreign_key_list(m.name) f "
                                            "WHERE m.type = 'table' AND f.\"table\" = ? COLLATE NOCASE AND m.name <> ? "
                                            "COLLATE NOCASE", (name, name))]
                if refs:
                    raise TSQLError(3726, "Could not drop object '%s' because it is referenced by a FOREIGN KEY "
                                          "constraint." % name)
            return self.run(st, params)
        if k0 == 'ALTER' and k1 == 'TABLE':
            return self.alter_table(st, params)
        if k0 == 'SET':
            opt, on = (kw(st[1]) or ''), kw(st[-1]) == 'ON'
            if opt == 'NOCOUNT':
                self.nocount = on
            elif opt == 'FMTONLY':
                self.fmtonly = on
            elif st[1][0] == 'var':
                raise unsupported('variables')
            return [('none',)]
        if k0 == 'IF':
            return self.exec_if(st, params)
        if k0 in ('EXEC', 'EXECUTE', 'SP_RENAME'):
            return self.exec_proc(st, params)
        if k0 == 'BACKUP':
            return self.backup(st, params)
        if k0 == 'RESTORE':
            return self.restore(st, params)
        if (k0 == 'BEGIN' and k1 in ('TRAN', 'TRANSACTION')) or k0 in ('COMMIT', 'ROLLBACK'):
            e = self.tran(k0)
            return ([('env', e)] if e else []) + [('none',)]
        if k0 == 'DELETE' and k1 != 'FROM':
            st = st[:1] + [('id', 'FROM')] + st[1:]
        if k0 == 'INSERT' and k1 != 'INTO':
            st = st[:1] + [('id', 'INTO')] + st[1:]
        if k0 == 'TRUNCATE' and k1 == 'TABLE':
            st, k0 = [('id', 'DELETE'), ('id', 'FROM')] + st[2:], 'DELETE'
        if k0 in ('DECLARE', 'PRINT', 'WHILE', 'RETURN', 'GRANT', 'BEGIN'):
            raise unsupported(k0)
        return self.run(st, params, {'SELECT': 0xC1, 'INSERT': 0xC3, 'DELETE': 0xC4, 'UPDATE': 0xC5}.get(k0, 0))

    def batch(self, sql, params):
        out = []
        for st in split_statements(tokenize(sql)):
            if VERBOSE:
                print('  stmt:', ' '.join(t[1] for t in st)[:300], file=sys.stderr)
            out += self.execute(st, params)
        return out

    def exec_if(self, st, params):
        depth, body, els = 0, None, None
        for j in range(1, len(st)):
            depth += {'(': 1, ')': -1}.get(st[j][1], 0) if st[j][0] == 'op' else 0
            if depth == 0 and body is None and kw(st[j]) in STARTERS:
                body = j
            elif depth == 0 and body is not None and kw(st[j]) == 'ELSE':
                els = j
                break
        if body is None:
            raise TSQLError(102, 'Incorrect syntax near the end of the IF.')
        cond, _ = self.translate(st[1:body], params)
        if self.sql('SELECT CASE WHEN %s THEN 1 ELSE 0 END' % cond, params).fetchone()[0]:
            return self.execute(st[body:els], params)
        return self.execute(st[els + 1:], params) if els else [('none',)]

    def arg(self, t, params):
        if t[0] == 'var':
            return params.get(t[1][1:].lower())
        return val(t)

    def exec_proc(self, st, params):
        i = 0 if kw(st[0]) == 'SP_RENAME' else 1
        if st[i] == ('op', '('):
            text = ''.join(str(self.arg(t, params)) for t in st[i + 1:match(st, i)] if t[1] != '+')
            return self.batch(text, params)
        name, i = qualified(st, i)
        args = [self.arg(a[-1], params) for a in split_commas(st[i:])]
        named = {a[0][1][1:].lower(): self.arg(a[-1], params) for a in split_commas(st[i:]) if a[0][0] == 'var' and a[1:2] == [('op', '=')]}
        if name.lower() in ('sp_tables', 'sp_columns', 'sp_stored_procedures'):
            return self.catalog(name.lower(), named)
        if name.lower() != 'sp_rename' or len(args) < 2:
            raise TSQLError(2812, "Could not find stored procedure '%s'." % name)
        old, new = args[0].split('.'), args[1]
        if len(args) > 2 and args[2].upper() == 'COLUMN':
            self.sql('ALTER TABLE %s RENAME COLUMN %s TO %s' % (qid(old[-2].strip('[]')), qid(old[-1].strip('[]')), qid(new)))
        else:
            self.sql('ALTER TABLE %s RENAME TO %s' % (qid(old[-1].strip('[]')), qid(new.split('.')[-1].strip('[]'))))
        return [('none',)]

    def catalog(self, proc, a):
        """ODBC's catalog calls as FreeTDS makes them (SQLTables, SQLColumns, SQLProcedures): this database's tables,
        views and their columns (the stand-in keeps no procedures)."""
        if proc == 'sp_stored_procedures':
            return [('rows', ['PROCEDURE_QUALIFIER', 'PROCEDURE_OWNER', 'PROCEDURE_NAME', 'NUM_INPUT_PARAMS', 'NUM_OUTPUT_PARAMS',
                              'NUM_RESULT_SETS', 'REMARKS', 'PROCEDURE_TYPE'], ['sysname', 'sysname', 'nvarchar(134)', 'int', 'int',
                                                                               'int', 'varchar(254)', 'smallint'], [])]
        objs = self.sql("SELECT name, upper(type) FROM sqlite_master WHERE type IN ('table', 'view') AND name NOT LIKE 'sqlite%' "
                        "AND name LIKE ? ORDER BY type, name", (a.get('table_name') or '%',)).fetchall()
        if (a.get('table_owner') or '%') not in ('%', 'dbo'):
            objs = []
        if proc == 'sp_tables':
            types = [t.strip(" '").upper() for t in (a.get('table_type') or 'TABLE,VIEW').split(',')]
            return [('rows', ['TABLE_QUALIFIER', 'TABLE_OWNER', 'TABLE_NAME', 'TABLE_TYPE', 'REMARKS'],
                     ['sysname', 'sysname', 'sysname', 'varchar(32)', 'varchar(254)'],
                     [(self.db, 'dbo', n, t, None) for n, t in objs if t in types])]
        rows = []
        for n, _ in objs:
            for cid, col, typ, notnull, dflt, _ in self.sql('PRAGMA table_info(%s)' % qid(n)).fetchall():
                base = (re.match(r'\s*(\w*)', typ.lower()).group(1) or 'nvarchar')
                size = int(re.sub(r'\D', '', typ.split(',')[0]) or 0) or None
                code, prec = ODBC_TYPES.get(base, (-9, 4000))
                if re.fullmatch(re.escape(a.get('column_name') or '%').replace('%', '.*').replace('_', '.'), col, re.I):
                    rows.append((self.db, 'dbo', n, col, code, base, size or prec, size or prec, None, None, 1 - notnull,
                                 None, dflt, code, None, size, cid + 1, 'NO' if notnull else 'YES', None))
        return [('rows', ['TABLE_QUALIFIER', 'TABLE_OWNER', 'TABLE_NAME', 'COLUMN_NAME', 'DATA_TYPE', 'TYPE_NAME', 'PRECISION',
                          'LENGTH', 'SCALE', 'RADIX', 'NULLABLE', 'REMARKS', 'COLUMN_DEF', 'SQL_DATA_TYPE', 'SQL_DATETIME_SUB',
                          'CHAR_OCTET_LENGTH', 'ORDINAL_POSITION', 'IS_NULLABLE', 'SS_DATA_TYPE'],
                 ['sysname', 'sysname', 'sysname', 'sysname', 'smallint', 'sysname', 'int', 'int', 'smallint', 'smallint',
                  'smallint', 'varchar(254)', 'nvarchar(4000)', 'smallint', 'smallint', 'int', 'int', 'varchar(254)', 'tinyint'],
                 rows)]

    # -- DDL
    def coldef(self, toks, params):
        """(SQLite column definition, identity seed or None, inline PK constraint name, NOT NULL w/o default)."""
        name, i = val(toks[0]), 2
        typ = val(toks[1]).lower()
        if i < len(toks) and toks[i][1] == '(':
            j = match(toks, i)
            typ += '(' + ''.join(t[1] for t in toks[i + 1:j]).lower().replace('max', '1073741823') + ')'
            i = j + 1
        seed, pkname, rest, notnull, default = None, None, [], False, False
        while i < len(toks):
            K = kw(toks[i])
            if K == 'IDENTITY':
                seed = 1
                if i + 1 < len(toks) and toks[i + 1][1] == '(':
                    seed = int(float(split_commas(toks[i + 2:match(toks, i + 1)])[0][-1][1]))
                    i = match(toks, i + 1)
            elif K == 'NULL' or K in ('CLUSTERED', 'NONCLUSTERED', 'ROWGUIDCOL', 'SPARSE'):
                pass
            elif K == 'NOT' and kw(toks[i + 1]) == 'NULL':
                rest.append(('id', 'NOT NULL'))
                notnull = True
                i += 1
            elif K == 'NOT' and kw(toks[i + 1]) == 'FOR':
                i += 2
            elif K == 'COLLATE':
                i += 1
            elif K == 'CONSTRAINT' and kw(toks[i + 2]) == 'PRIMARY':
                pkname = val(toks[i + 1])
                rest += toks[i:i + 2]
                i += 1
            elif K == 'DEFAULT' and toks[i + 1][0] == 'id' and i + 2 < len(toks) and toks[i + 2][1] == '(':
                j = match(toks, i + 2)
                rest += [toks[i], ('op', '(')] + toks[i + 1:j + 1] + [('op', ')')]
                default, i = True, j
            else:
                default = default or K == 'DEFAULT'
                rest.append(toks[i])
            i += 1
        if seed is not None:
            cons = 'CONSTRAINT %s ' % qid(pkname) if pkname else ''
            return '%s INTEGER %sPRIMARY KEY AUTOINCREMENT' % (qid(name), cons), seed, pkname, False
        coll = ' COLLATE NOCASE' if re.match(r'\w+', typ).group() in TEXTS else ''
        body = self.translate(rest, params)[0] if rest else ''
        return '%s %s%s %s' % (qid(name), typ, coll, body), None, None, notnull and not default

    def constraint(self, toks, params):
        """A table constraint with SQL Server-only words dropped, and its name."""
        name, keep, i = None, [], 0
        if kw(toks[0]) == 'CONSTRAINT':
            name, i = val(toks[1]), 2
            keep = toks[:2]
        while i < len(toks):
            K = kw(toks[i])
            if K in ('CLUSTERED', 'NONCLUSTERED'):
                pass
            elif K == 'NOT' and kw(toks[i + 1]) == 'FOR':
                i += 2
            elif K == 'WITH' and toks[i + 1][1] == '(':
                i = match(toks, i + 1)
            elif K == 'ON' and kw(toks[i + 1]) not in ('DELETE', 'UPDATE'):
                i += 1
            else:
                keep.append(toks[i])
            i += 1
        return name, keep

    def create_table(self, st, params):
        name, i = qualified(st, 2)
        j = match(st, i)
        cols, cons, seeds = [], [], []
        items = []
        for item in split_commas(st[i + 1:j]):          # a table constraint may follow a column with no comma
            k = [kw(t) for t in item]
            at = next((n for n in range(1, len(item) - 1) if k[n] == 'CONSTRAINT' and k[n + 2] in ('PRIMARY', 'UNIQUE')
                       and any(t[1] == '(' for t in item[n:])), None)
            items += [item[:at], item[at:]] if at else [item]
        for item in items:
            if kw(item[0]) in ('CONSTRAINT', 'PRIMARY', 'UNIQUE', 'FOREIGN', 'CHECK'):
                cons.append(self.constraint(item, params))
            else:
                d, seed, pk, _ = self.coldef(item, params)
                cols.append(d)
                if seed is not None:
                    seeds.append((val(item[0]), seed))
        out = []
        for cname, toks in cons:
            k = [kw(t) for t in toks]
            if seeds and 'PRIMARY' in k:
                pkcols = [val(t) for t in toks[k.index('KEY') + 1:] if t[0] in ('id', 'br', 'dq') and kw(t) not in ('ASC', 'DESC')]
                if [c.lower() for c in pkcols] == [seeds[0][0].lower()]:
                    if cname:
                        cols = [c.replace(qid(seeds[0][0]) + ' INTEGER PRIMARY', '%s INTEGER CONSTRAINT %s PRIMARY'
                                          % (qid(seeds[0][0]), qid(cname)), 1) for c in cols]
                    continue
                toks = [t if kw(t) != 'PRIMARY' else ('id', 'UNIQUE') for t in toks if kw(t) != 'KEY']
            out.append(self.translate(toks, params)[0])
        self.sql('CREATE TABLE %s (%s)' % (qid(name), ', '.join(cols + out)))
        for col, seed in seeds[:1]:
            self.sql('INSERT INTO sqlite_sequence (name, seq) VALUES (?, ?)', (name, seed - 1))
        return [('none',)]

    def table(self, name):
        r = self.sql("SELECT name, sql FROM sqlite_master WHERE type = 'table' AND name = ? COLLATE NOCASE", (name,)).fetchone()
        if not r:
            raise TSQLError(4902, "Cannot find the object \"%s\" because it does not exist or you do not have "
                                  "permissions." % name)
        return r

    def set_table_sql(self, name, items):
        """Rewrites a table's definition in place (for constraints, which don't change how rows are stored)."""
        v = self.sql('PRAGMA schema_version').fetchone()[0]
        self.sql('PRAGMA writable_schema=ON')
        try:
            self.sql("UPDATE sqlite_master SET sql = ? WHERE type = 'table' AND name = ?",
                     ('CREATE TABLE %s (%s)' % (qid(name), ', '.join(items)), name))
        finally:
            self.sql('PRAGMA writable_schema=OFF')
        self.sql('PRAGMA schema_version=%d' % (v + 1))
        self.sql('PRAGMA writable_schema=RESET')                # this connection reloads the schema too

    def table_items(self, name):
        real, sql = self.table(name)
        toks = tokenize(sql)
        i = next(n for n, t in enumerate(toks) if t[1] == '(')
        return real, [' '.join(t[1] for t in it) for it in split_commas(toks[i + 1:match(toks, i)])]

    def alter_table(self, st, params):
        name, i = qualified(st, 2)
        real = self.table(name)[0]
        check = True
        if kw(st[i]) == 'WITH':
            check, i = kw(st[i + 1]) == 'CHECK', i + 2
        K = kw(st[i])
        if K == 'ADD':
            for item in split_commas(st[i + 1:]):
                if kw(item[0]) in ('CONSTRAINT', 'PRIMARY', 'UNIQUE', 'FOREIGN', 'CHECK'):
                    self.add_constraint(real, item, check, params)
                    continue
                d, seed, _, notnull = self.coldef(item[1:] if kw(item[0]) == 'COLUMN' else item, params)
                col = val(item[0])
                if seed is None and not notnull:
                    self.sql('ALTER TABLE %s ADD COLUMN %s' % (qid(real), d))
                    continue
                if self.sql('SELECT 1 FROM %s LIMIT 1' % qid(real)).fetchone() and seed is None:
                    raise TSQLError(4901, "ALTER TABLE only allows columns to be added that can contain nulls, or have a "
                                          "DEFAULT definition specified. Column '%s' cannot be added to non-empty table "
                                          "'%s' because it does not satisfy these conditions." % (col, real))
                real, items = self.table_items(real)
                self.set_table_sql(real, items + [d if seed is None else '%s int' % qid(col)])
                if seed is not None:   # an identity column added to a table: numbered rows, and a trigger numbers new ones
                    self.sql('UPDATE %s SET %s = _rowid_ + %d' % (qid(real), qid(col), seed - 1))
                    self.sql('CREATE TRIGGER %s AFTER INSERT ON %s WHEN NEW.%s IS NULL BEGIN UPDATE %s SET %s = '
                             '(SELECT coalesce(max(%s), %d) + 1 FROM %s) WHERE _rowid_ = NEW._rowid_; END'
                             % (qid('tsql_identity_' + real), qid(real), qid(col), qid(real), qid(col), qid(col),
                                seed - 1, qid(real)))
        elif K == 'DROP':
            what = kw(st[i + 1])
            for item in split_commas(st[i + 2 if what in ('COLUMN', 'CONSTRAINT') else i + 1:]):
                if what == 'COLUMN':
                    self.sql('ALTER TABLE %s DROP COLUMN %s' % (qid(real), qid(val(item[0]))))
                else:
                    self.drop_constraint(real, val(item[0]))
        else:
            raise unsupported('ALTER TABLE ' + ' '.join(t[1] for t in st[i:i + 2]))
        return [('none',)]

    def add_constraint(self, real, item, check, params):
        cname, toks = self.constraint(item, params)
        k = [kw(t) for t in toks]
        if cname and self.sql("SELECT 1 FROM sqlite_master WHERE name = ? COLLATE NOCASE", (cname,)).fetchone():
            raise TSQLError(2714, "There is already an object named '%s' in the database." % cname)
        if 'PRIMARY' in k or 'UNIQUE' in k:
            j = next(n for n, t in enumerate(toks) if t[1] == '(')
            cols = self.translate(toks[j:match(toks, j) + 1], params)[0]
            self.sql('CREATE UNIQUE INDEX %s ON %s %s' % (qid(cname or 'PK_' + real), qid(real), cols))
            return
        if 'DEFAULT' in k:
            raise unsupported('ADD CONSTRAINT .. DEFAULT')
        if 'REFERENCES' in k:
            ref = qualified(toks, k.index('REFERENCES') + 1)[0]
            if not self.sql("SELECT 1 FROM sqlite_master WHERE type = 'table' AND name = ? COLLATE NOCASE", (ref,)).fetchone():
                raise TSQLError(1767, "Foreign key '%s' references invalid table '%s'." % (cname, ref))
        real, items = self.table_items(real)
        self.set_table_sql(real, items + [self.translate(toks, params)[0]])
        if check and 'REFERENCES' in k and self.sql('PRAGMA foreign_key_check(%s)' % qid(real)).fetchone():
            self.set_table_sql(real, items)
            raise TSQLError(547, 'The ALTER TABLE statement conflicted with the FOREIGN KEY constraint "%s".' % cname)

    def drop_constraint(self, real, cname):
        if self.sql("SELECT 1 FROM sqlite_master WHERE type = 'index' AND name = ? COLLATE NOCASE", (cname,)).fetchone():
            self.sql('DROP INDEX %s' % qid(cname))
            return
        real, items = self.table_items(real)
        keep = [it for it in items if not re.match(r'CONSTRAINT\s+(%s|"%s")\s' % (re.escape(cname), re.escape(cname)), it, re.I)]
        if len(keep) == len(items):
            raise TSQLError(3728, "'%s' is not a constraint. Could not drop constraint. See previous errors." % cname)
        if re.search(r'\b(PRIMARY|UNIQUE)\b', [it for it in items if it not in keep][0], re.I):
            raise unsupported('dropping a key declared in CREATE TABLE')
        self.set_table_sql(real, keep)

    # -- BACKUP / RESTORE: a backup is a copy of the database file that also names its database
    def device(self, st, params):
        i = next(n for n, t in enumerate(st) if kw(t) == 'DISK')
        path = self.arg(st[i + 2], params)
        return path, host_path(path, self.cat.dir), i + 3

    def backup_name(self, path, shown):
        try:
            c = sqlite3.connect('file:%s?mode=ro' % urllib.parse.quote(path), uri=True)
            name = c.execute('SELECT name FROM tsql_backup_info').fetchone()[0]
            c.close()
            return name
        except sqlite3.Error:
            raise TSQLError(3201, "Cannot open backup device '%s'. Operating system error 2(The system cannot find the "
                                  "file specified.)." % shown)

    def backup(self, st, params):
        if kw(st[1]) != 'DATABASE':
            raise unsupported('BACKUP ' + st[1][1])
        name = self.arg(st[2], params)
        real, src = self.cat.find(name)
        if not src:
            raise TSQLError(911, "Database '%s' does not exist. Make sure that the name is entered correctly." % name)
        if self.trancount:
            raise TSQLError(3021, 'Cannot perform a backup or restore operation within a transaction.')
        shown, dest, _ = self.device(st, params)
        if not os.path.isdir(os.path.dirname(dest)):
            raise TSQLError(3201, "Cannot open backup device '%s'. Operating system error 3(The system cannot find the "
                                  "path specified.)." % shown)
        if os.path.exists(dest):
            os.remove(dest)
        s, d = sqlite3.connect(src), sqlite3.connect(dest)
        s.backup(d)
        d.execute('PRAGMA journal_mode=DELETE')
        d.execute('CREATE TABLE tsql_backup_info (name, taken)')
        d.execute('INSERT INTO tsql_backup_info VALUES (?, ?)', (real, canon(dt.datetime.now())))
        d.commit()
        s.close()
        d.close()
        return [('none',)]

    def restore(self, st, params):
        what = kw(st[1])
        shown, path, i = self.device(st, params)
        orig = self.backup_name(path, shown)
        if what == 'FILELISTONLY':
            phys = os.path.join(self.cat.dir, urllib.parse.quote(orig, safe=' ') + '.sqlite')
            rows = [(orig, phys, 'D', 'PRIMARY', os.path.getsize(path), 0, 1), (orig + '_log', phys + '-wal', 'L', None, 0, 0, 2)]
            return [('rows', ['LogicalName', 'PhysicalName', 'Type', 'FileGroupName', 'Size', 'MaxSize', 'FileId'],
                     ['nvarchar(128)', 'nvarchar(260)', 'char(1)', 'nvarchar(128)', 'bigint', 'bigint', 'bigint'], rows)]
        if what != 'DATABASE':
            raise unsupported('RESTORE ' + st[1][1])
        name = self.arg(st[2], params)
        opts = split_commas(st[i + 1:]) if i < len(st) and kw(st[i]) == 'WITH' else []
        replace = any(kw(o[0]) == 'REPLACE' for o in opts)
        for o in opts:
            if kw(o[0]) == 'MOVE':
                logical = self.arg(o[1], params)
                if logical.lower() not in (orig.lower(), orig.lower() + '_log'):
                    raise TSQLError(3234, "Logical file '%s' is not part of database '%s'. Use RESTORE FILELISTONLY to "
                                          "list the logical file names." % (logical, name))
        real, dest = self.cat.find(name)
        if self.trancount:
            raise TSQLError(3021, 'Cannot perform a backup or restore operation within a transaction.')
        if dest and dest == self.path:
            raise TSQLError(3102, "RESTORE cannot process database '%s' because it is in use by this session." % name)
        if dest and not replace and real.lower() != orig.lower():
            raise TSQLError(3154, "The backup set holds a backup of a database other than the existing '%s' "
                                  "database." % real)
        dest = dest or self.cat.create(name)
        s, d = sqlite3.connect(path), sqlite3.connect(dest, timeout=30)
        s.backup(d)
        d.execute('DROP TABLE tsql_backup_info')
        d.execute('PRAGMA journal_mode=WAL')
        d.commit()
        s.close()
        d.close()
        return [('none',)]

    # -- transactions
    def tran(self, what):
        """BEGIN/COMMIT/ROLLBACK; the ENVCHANGE token to send, or None when only the nesting count moved."""
        if what == 'BEGIN':
            if self.trancount:
                self.trancount += 1
                return None
            self.sql('BEGIN IMMEDIATE')
            self.trancount, self.desc = 1, os.urandom(8)
            return env(8, self.desc, b'')
        if not self.trancount:
            raise TSQLError(3902 if what == 'COMMIT' else 3903, 'The %s TRANSACTION request has no corresponding BEGIN '
                                                                 'TRANSACTION.' % what)
        if what == 'COMMIT' and self.trancount > 1:
            self.trancount -= 1
            return None
        if self.conn.in_transaction:
            self.sql(what)
        self.trancount = 0
        return env(9 if what == 'COMMIT' else 10, b'', self.desc)

    def reset(self, keep_tran):
        out = b''
        if self.trancount and not keep_tran:
            out += self.tran('ROLLBACK') or b''
        self.nocount = self.fmtonly = False
        if self.db != self.login_db:
            out += self.open(self.login_db)
        return out

    # -- TDS requests
    def loop(self):
        while True:
            m = read_msg(self.sock)
            if m is None:
                return
            typ, status, data = m
            if typ == 0x12:
                self.send(prelogin_reply())
            elif typ == 0x10:
                if not self.login(data):
                    return
            elif typ in (0x01, 0x03, 0x0E):
                pre = b''
                try:
                    if status & 0x18:
                        pre = self.reset(status & 0x10)
                    skip = struct.unpack_from('<I', data, 0)[0]
                    body = {0x01: self.sql_batch, 0x03: self.rpc, 0x0E: self.tm}[typ](data[skip:])
                except TSQLError as e:
                    body = error_token(e) + done(0x02, 0, 0)
                except Exception as e:                                        # a fault of the stand-in
                    body = error_token(TSQLError(50000, 'SQL Server stand-in fault: %r' % e)) + done(0x02, 0, 0)
                self.send(pre + body)
            elif typ == 0x06:
                self.send(done(0x20, 0, 0))

    def send(self, data):
        size = max(self.pktsize - 8, 512)
        parts = [data[i:i + size] for i in range(0, len(data), size)] or [b'']
        self.sock.sendall(b''.join(struct.pack('>BBHHBB', 4, int(n == len(parts) - 1), len(p) + 8, self.spid & 0xFFFF,
                                               (n + 1) & 255, 0) + p for n, p in enumerate(parts)))

    def login(self, d):
        self.pktsize = min(max(struct.unpack_from('<I', d, 8)[0], 512), 32767)

        def field(pos):
            off, n = struct.unpack_from('<HH', d, pos)
            return d[off:off + 2 * n].decode('utf-16-le')
        user, db = field(40), field(68) or 'master'
        off, n = struct.unpack_from('<HH', d, 44)           # the password's bytes: XOR 0xA5, nibbles swapped
        password = bytes(((b ^ 0xA5) << 4 & 0xF0) | ((b ^ 0xA5) >> 4) for b in d[off:off + 2 * n]).decode('utf-16-le')
        if PASSWORD is not None and password != PASSWORD:
            self.send(error_token(TSQLError(18456, "Login failed for user '%s'." % user, 14)) + done(0x02, 0, 0))
            return False
        if VERBOSE:
            print('login', self.spid, user, db, file=sys.stderr)
        try:
            envdb = self.open(db)
        except TSQLError:
            self.send(error_token(TSQLError(4060, 'Cannot open database "%s" requested by the login. The login failed.'
                                            % db, 11)) +
                      error_token(TSQLError(18456, "Login failed for user '%s'." % user, 14)) + done(0x02, 0, 0))
            return False
        self.login_db = self.db
        ack = b'\x01\x74\x00\x00\x04' + bvarchar('Microsoft SQL Server') + bytes([11, 0, 8, 52])
        self.send(envdb + env(7, COLLATION, b'') + env(2, 'us_english', '') + b'\xAD' + struct.pack('<H', len(ack)) +
                  ack + env(4, str(self.pktsize), '4096') + done(0, 0, 0))
        return True

    def sql_batch(self, data):
        return self.respond(data.decode('utf-16-le'), {}, False)

    def rpc(self, d):
        p = 2
        n = struct.unpack_from('<H', d, 0)[0]
        if n == 0xFFFF:
            proc, p = RPC_IDS.get(struct.unpack_from('<H', d, 2)[0], 'proc'), 4
        else:
            proc, p = d[2:2 + 2 * n].decode('utf-16-le'), 2 + 2 * n
        p += 2
        params = []
        while p < len(d) and d[p] not in (0x80, 0xFF):
            n = d[p]
            name = d[p + 1:p + 1 + 2 * n].decode('utf-16-le')
            value, p = read_value(d, p + 2 + 2 * n)
            params.append((name, value))
        proc = proc.lower().split('.')[-1].strip('[]')
        args = [canon(v) if isinstance(v, dt.datetime) else date_literal(v, strict=False) if isinstance(v, str) else v
                for _, v in params]
        if proc in ('sp_prepare', 'sp_prepexec'):                # FreeTDS's prepared statements (ODBC's `?`)
            self.handles.append((args[2] or '', args[1]))
            if proc == 'sp_prepare':
                return self.respond('', {}, True, len(self.handles))
            return self.execute_prepared(len(self.handles), params[3:], args[3:], True)
        if proc == 'sp_execute':
            return self.execute_prepared(args[0], params[1:], args[1:])
        if proc == 'sp_unprepare':
            return self.respond('', {}, True)
        if proc == 'sp_executesql':
            return self.respond(args[0] or '', bind(params[2:], args[2:], args[1] if len(args) > 1 else ''), True)
        named = {'p%d' % n: v for n, v in enumerate(args)}       # any other procedure (sp_tables, ..): EXEC it
        return self.respond('EXEC [%s] ' % proc.replace(']', ']]') + ', '.join(
            ('%s = ' % name if name else '') + '@p%d' % n for n, (name, _) in enumerate(params)), named, True)

    def execute_prepared(self, handle, params, args, new=False):
        if not 0 < (handle or 0) <= len(self.handles):
            raise TSQLError(8179, 'Could not find prepared statement with handle %s.' % handle)
        sql, defs = self.handles[handle - 1]
        return self.respond(sql, bind(params, args, defs), True, handle if new else None)

    def tm(self, d):
        req = struct.unpack_from('<H', d, 0)[0]
        if req == 5:
            return (self.tran('BEGIN') or b'') + done(0, 0, 0)
        if req in (7, 8):
            out = self.tran('COMMIT' if req == 7 else 'ROLLBACK') or b''
            n = d[2]
            if 3 + 2 * n < len(d) and d[3 + 2 * n] & 1:
                out += self.tran('BEGIN') or b''
            return out + done(0, 0, 0)
        raise unsupported('transaction request %d' % req)

    def respond(self, sql, params, rpc, handle=None):
        """Runs a batch and encodes its results: result sets, row counts, then DONE (or DONEINPROC .. DONEPROC)."""
        if VERBOSE:
            print('batch %d%s: %s %s' % (self.spid, ' rpc' if rpc else '', sql.strip()[:500], params or ''), file=sys.stderr)
        out, dones, err = bytearray(), [], None
        tok = 0xFF if rpc else 0xFD
        try:
            stmts = split_statements(tokenize(sql))
            for st in stmts:
                for item in self.execute(st, params):
                    if item[0] == 'env':
                        out += item[1]
                        continue
                    if item[0] == 'rows':
                        _, names, decls, rows = item
                        rows = [] if self.fmtonly else rows
                        cols = [column(dcl, [r[n] for r in rows]) for n, dcl in enumerate(decls)]
                        out += b'\x81' + struct.pack('<H', len(cols))
                        for name, (ti, enc, cv) in zip(names, cols):
                            out += struct.pack('<IH', 0, 0x09) + ti + bvarchar(name[:128])
                        for r in zip(*[c[2] for c in cols]) if cols else []:
                            out += b'\xD1' + b''.join(c[1](v) for c, v in zip(cols, r))
                        item = ('count', 0xC1, len(rows))
                    count = item[2] if item[0] == 'count' and item[2] >= 0 and not self.nocount else None
                    dones.append(len(out))
                    out += done(0x01 | (0x10 if count is not None else 0), item[1] if item[0] == 'count' else 0,
                                count or 0, tok)
        except TSQLError as e:
            err = e
        except Exception as e:
            err = TSQLError(50000, 'SQL Server stand-in fault: %r' % e)
        if err:
            if VERBOSE:
                print('  error %d: %s' % (err.number, err.msg), file=sys.stderr)
            out += error_token(err)
            if self.trancount and not self.conn.in_transaction:
                self.trancount = 0
                out += env(10, b'', self.desc)
            dones.append(len(out))
            out += done(0x03 if rpc else 0x02, 0, 0, tok)
        if rpc:
            out += b'\x79\0\0\0\0'
            if handle is not None:                            # sp_prepare's output parameter: the handle
                out += b'\xAC\0\0' + bvarchar('@handle') + b'\x01' + struct.pack('<IH', 0, 0) + b'\x26\x04\x04' + struct.pack('<i', handle)
            out += done(0x02 if err else 0, 0, 0, 0xFE)
        elif dones:
            out[dones[-1] + 1] &= 0xFE
        else:
            out += done(0, 0, 0)
        return bytes(out)


# ---------------------------------------------------------------- TDS encoding
def bvarchar(s):
    b = s.encode('utf-16-le')
    return bytes([len(b) // 2]) + b


def env(typ, new, old):
    body = bytes([typ]) + (bytes([len(new)]) + new + bytes([len(old)]) + old if isinstance(new, bytes)
                           else bvarchar(new) + bvarchar(old))
    return b'\xE3' + struct.pack('<H', len(body)) + body


def done(status, curcmd, count, tok=0xFD):
    return struct.pack('<BHHQ', tok, status, curcmd, count)


def error_token(e):
    m = e.msg.encode('utf-16-le')
    body = struct.pack('<iBBH', e.number, 1, e.cls, len(m) // 2) + m + bvarchar(SERVER) + bvarchar('') + struct.pack('<i', 1)
    return (b'\xAA' if e.cls > 10 else b'\xAB') + struct.pack('<H', len(body)) + body


def prelogin_reply():
    opts = [(0, bytes([11, 0, 8, 52, 0, 0])), (1, b'\x02'), (2, b'\x00'), (3, b''), (4, b'\x00')]
    head, body, off = b'', b'', 5 * len(opts) + 1
    for tok, v in opts:
        head += struct.pack('>BHH', tok, off + len(body), len(v))
        body += v
    return head + b'\xFF' + body


def read_msg(sock):
    data, first = bytearray(), None
    while True:
        hdr = recv_exact(sock, 8)
        if hdr is None:
            return None
        typ, status, n = struct.unpack('>BBH', hdr[:4])
        first = status if first is None else first
        data += recv_exact(sock, n - 8) or b''
        if status & 1:
            return typ, first, bytes(data)


def recv_exact(sock, n):
    buf = bytearray()
    while len(buf) < n:
        b = sock.recv(n - len(buf))
        if not b:
            return None
        buf += b
    return bytes(buf)


def read_plp(d, p):
    if d[p:p + 8] == b'\xff' * 8:
        return None, p + 8
    p, buf = p + 8, bytearray()
    while True:
        n = struct.unpack_from('<I', d, p)[0]
        p += 4
        if n == 0:
            return bytes(buf), p
        buf += d[p:p + n]
        p += n


def read_value(d, p):
    """An RPC parameter's TYPE_INFO and value at d[p] -> (python value, next position)."""
    t = d[p]
    p += 1
    fixed = {0x30: 1, 0x32: 1, 0x34: 2, 0x38: 4, 0x7F: 8, 0x3B: 4, 0x3E: 8, 0x3D: 8, 0x3A: 4, 0x1F: 0}
    if t in fixed:
        n, raw = fixed[t], d[p:p + fixed[t]]
        p += n
    elif t in (0x26, 0x68, 0x6D, 0x6F, 0x6E, 0x24, 0x6A, 0x6C, 0x2A, 0x29, 0x28, 0x2B):
        scale = 0
        if t in (0x6A, 0x6C):
            scale, p = d[p + 2], p + 3
        elif t in (0x2A, 0x29, 0x2B):
            scale, p = d[p], p + 1
        elif t != 0x28:
            p += 1
        n = d[p]
        raw, p = d[p + 1:p + 1 + n], p + 1 + n
        if n == 0:
            return None, p
        if t in (0x6A, 0x6C):
            return (1 if raw[0] else -1) * int.from_bytes(raw[1:], 'little') / 10 ** scale, p
        if t in (0x2A, 0x29, 0x28, 0x2B):
            tl = 0 if t == 0x28 else (3 if scale <= 2 else 4 if scale <= 4 else 5)
            secs = int.from_bytes(raw[:tl], 'little') / 10 ** scale
            days = int.from_bytes(raw[tl:tl + 3], 'little') if t != 0x29 else 0
            return dt.datetime(1, 1, 1) + dt.timedelta(days=days, seconds=secs), p
    elif t in (0xE7, 0xA7, 0xEF, 0xAF, 0xA5, 0xAD):
        maxlen = struct.unpack_from('<H', d, p)[0]
        p += 2 + (5 if t in (0xE7, 0xA7, 0xEF, 0xAF) else 0)
        if maxlen == 0xFFFF:
            raw, p = read_plp(d, p)
        else:
            n = struct.unpack_from('<H', d, p)[0]
            raw, p = (None, p + 2) if n == 0xFFFF else (d[p + 2:p + 2 + n], p + 2 + n)
        if raw is None:
            return None, p
        return raw.decode('utf-16-le') if t in (0xE7, 0xEF) else raw.decode('cp1252') if t in (0xA7, 0xAF) else raw, p
    elif t in (0x63, 0x23, 0x22):
        p += 4 + (5 if t != 0x22 else 0)
        n = struct.unpack_from('<i', d, p)[0]
        if n < 0:
            return None, p + 4
        raw, p = d[p + 4:p + 4 + n], p + 4 + n
        return raw.decode('utf-16-le') if t == 0x63 else raw.decode('cp1252') if t == 0x23 else raw, p
    else:
        raise unsupported('parameter type 0x%02X' % t)
    if t in (0x30, 0x34, 0x38, 0x7F, 0x26, 0x32, 0x68):
        return int.from_bytes(raw, 'little', signed=(n != 1)), p
    if t in (0x3B, 0x3E, 0x6D):
        return struct.unpack('<f' if n == 4 else '<d', raw)[0], p
    if t in (0x3D, 0x3A, 0x6F):
        days, frac = struct.unpack('<iI' if n == 8 else '<HH', raw)
        return EPOCH + dt.timedelta(days=days, milliseconds=round(frac * 10 / 3) if n == 8 else frac * 60000), p
    if t == 0x6E:
        hi, lo = struct.unpack('<iI', raw) if n == 8 else (0, struct.unpack('<i', raw)[0])
        return (hi * 2 ** 32 + lo) / 10000, p
    if t == 0x24:
        return str(uuid.UUID(bytes_le=raw)).upper(), p
    return None, p


class Handler(socketserver.BaseRequestHandler):
    def handle(self):
        s = Session(self.server.catalog, self.request)
        try:
            s.loop()
        except OSError:
            pass
        finally:
            s.close()


class Server(socketserver.ThreadingTCPServer):
    daemon_threads = allow_reuse_address = True


def main():
    global VERBOSE, PASSWORD
    ap = argparse.ArgumentParser(description=__doc__.split('\n')[0])
    ap.add_argument('--data', required=True, help='folder with one SQLite file per database')
    ap.add_argument('--port', type=int, default=1433)
    ap.add_argument('--host', default='127.0.0.1')
    ap.add_argument('--password', help='the password every login must give (default: any)')
    ap.add_argument('-v', '--verbose', action='store_true', help='print each request and its SQLite form')
    a = ap.parse_args()
    VERBOSE, PASSWORD = a.verbose, a.password
    srv = Server((a.host, a.port), Handler)
    srv.catalog = Catalog(a.data)
    print('SQL Server stand-in on %s:%d, databases in %s' % (a.host, a.port, srv.catalog.dir), flush=True)
    try:
        srv.serve_forever()
    except KeyboardInterrupt:
        pass


if __name__ == '__main__':
    main()
