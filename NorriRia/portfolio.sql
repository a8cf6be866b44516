-- The skeleton portfolio database (SQLite) that My.Settings.portfolio_database_path names:
-- create it with `sqlite3 portfolio.db < portfolio.sql`. Its tables and columns are those the
-- portfolio jobs' queries use (AddinModule.PortfolioTables.vb,
-- AddinModule.PortfolioTransactions.vb, frm_add_transaction.vb).
CREATE TABLE currency_detail (
    currency_id INTEGER PRIMARY KEY,
    base_currency TEXT NOT NULL UNIQUE
);
CREATE TABLE p_transaction_type_detail (
    transaction_type_id INTEGER PRIMARY KEY,
    transaction_type TEXT NOT NULL UNIQUE
);
CREATE TABLE user_detail (
    user_id INTEGER PRIMARY KEY,
    user_name TEXT NOT NULL
);
CREATE TABLE p_user_portfolio_detail (
    user_portfolio_id INTEGER PRIMARY KEY,
    user_id INTEGER NOT NULL DEFAULT 1,
    portfolio_name TEXT NOT NULL,
    description TEXT
);
CREATE TABLE p_transaction_detail (
    transaction_id INTEGER PRIMARY KEY,
    user_portfolio_id INTEGER NOT NULL REFERENCES p_user_portfolio_detail (user_portfolio_id),
    currency_id INTEGER REFERENCES currency_detail (currency_id),
    transaction_type_id INTEGER REFERENCES p_transaction_type_detail (transaction_type_id),
    ticker_symbol TEXT NOT NULL,
    buyorsellprice REAL,
    commission REAL,
    tax REAL,
    amount REAL,
    quantity REAL,
    transaction_date TEXT,
    created_date TEXT,
    updated_date TEXT
);
INSERT INTO currency_detail (base_currency) VALUES ('USD'), ('CAD'), ('EUR'), ('GBP');
INSERT INTO p_transaction_type_detail (transaction_type) VALUES ('Buy'), ('Sell'), ('Split'), ('Invest Dividend'), ('Rights Issue');
-- The local database's one user, 1, as the portfolio jobs read it, under the user name that
-- start-up leaves when no licence names one.
INSERT INTO user_detail (user_id, user_name) VALUES (1, '');
