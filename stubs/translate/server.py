#!/usr/bin/env python3
# Stand-in for the translation services the library calls (python3 standard library only):
# - Google (GoogleTranslator.TranslatorG): GET <service URL>?client=gtx&sl=<src>&tl=<dst>&dt=t&q=<text>
#   on any path, answered like the real service with the JSON array
#   [[["<translation>","<text>",null,null,10]],null,"<src>"]. sl=auto: the language is guessed.
# - WordReference (WordReferenceMgnt.WordRefJSON): GET /<version>/<key>/json/<src><dst>/<term>,
#   answered with the JSON of its API 0.8, one item a CRLF line ("FirstTranslation" : {"term" : ...}),
#   or its "NoTranslation" error when no word of the term is known.
# The translation is computed word by word from words.tsv (beside this file): known words and
# groups of words are replaced, unknown ones kept; case and punctuation are kept.
import argparse
import json
import os
import re
import sys
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer
from urllib.parse import parse_qs, unquote, urlsplit

WORD = re.compile(r"[^\W\d_]+(?:'[^\W\d_]+)*")
MAX_GROUP = 3


def load_words(path):
    langs, rows = None, []
    with open(path, encoding="utf-8") as f:
        for line in f:
            line = line.rstrip("\r\n")
            if not line.strip() or line.startswith("#"):
                continue
            cells = line.split("\t")
            if langs is None:
                langs = [c.strip().lower() for c in cells]
            else:
                rows.append(dict(zip(langs, (c.strip() for c in cells))))
    return langs, rows


LANGS, ROWS = load_words(os.path.join(os.path.dirname(os.path.abspath(__file__)), "words.tsv"))


def code(lang):
    return (lang or "").split("-")[0].split("_")[0].strip().lower()


def table(src, dst):
    """{source words (lower case, tuple): destination text} for one pair of languages."""
    out = {}
    for row in ROWS:
        if row.get(src) and row.get(dst):
            out.setdefault(tuple(row[src].lower().split()), row[dst])
    return out


def guess(text):
    words = [w.lower() for w in WORD.findall(text)]
    best, score = "en", 0
    for lang in LANGS:
        known = {w for row in ROWS for w in row.get(lang, "").lower().split()}
        n = sum(w in known for w in words)
        if n > score:
            best, score = lang, n
    return best


def same_case(model, text):
    if len(model) > 1 and model.isupper():
        return text.upper()
    if model[:1].isupper():
        return text[:1].upper() + text[1:]
    return text


def translate(text, src, dst):
    """(translation, number of words translated)."""
    words = table(src, dst)
    tokens = [(m.start(), m.end()) for m in WORD.finditer(text)]
    out, pos, i, hits = [], 0, 0, 0
    while i < len(tokens):
        for n in range(min(MAX_GROUP, len(tokens) - i), 0, -1):
            group = tokens[i:i + n]
            # A group is words separated by single spaces only.
            if any(text[a[1]:b[0]] != " " for a, b in zip(group, group[1:])):
                continue
            key = tuple(text[s:e].lower() for s, e in group)
            if key in words:
                start, end = group[0][0], group[-1][1]
                out.append(text[pos:start])
                out.append(same_case(text[start:end], words[key]))
                pos, i, hits = end, i + n, hits + 1
                break
        else:
            i += 1
    out.append(text[pos:])
    return "".join(out), hits


def wordreference(term, src, dst):
    translation, hits = translate(term, src, dst)
    if not hits:
        return '{\r\n"Error" : "NoTranslation",\r\n"Note" : "No translation was found for %s."\r\n}\r\n' % term
    q = lambda s: json.dumps(s, ensure_ascii=False)
    return ('{\r\n"term0" : {\r\n"PrincipalTranslations" : {\r\n"0" :{\r\n'
            '"OriginalTerm" : { "term" : %s, "POS" : "", "sense" : "", "usage" : ""},\r\n'
            '"FirstTranslation" : {"term" : %s, "POS" : "", "sense" : ""},\r\n'
            '"Note" : ""}\r\n}\r\n},\r\n"Lines" : "End Reached",\r\n"END" : true\r\n}\r\n'
            % (q(term), q(translation)))


class Handler(BaseHTTPRequestHandler):
    def answer(self, status, body, ctype):
        data = body.encode("utf-8")
        self.send_response(status)
        self.send_header("Content-Type", ctype + "; charset=utf-8")
        self.send_header("Content-Length", str(len(data)))
        self.end_headers()
        self.wfile.write(data)

    def do_GET(self):
        url = urlsplit(self.path)
        wr = re.match(r"^/[^/]+/[^/]+/json/([a-z]{2})([a-z]{2})/(.+)$", url.path)
        if wr:
            src, dst, term = wr.group(1), wr.group(2), unquote(wr.group(3))
            return self.answer(200, wordreference(term, src, dst), "application/json")
        args = parse_qs(url.query, keep_blank_values=True)
        if "q" in args and "tl" in args:
            text = args["q"][0]
            src = code(args.get("sl", ["auto"])[0]) or "auto"
            if src == "auto":
                src = guess(text)
            translation, _ = translate(text, src, code(args["tl"][0]))
            body = json.dumps([[[translation, text, None, None, 10]], None, src], ensure_ascii=False)
            return self.answer(200, body, "application/json")
        self.answer(400, "stand-in translation service: unknown request %s\n" % self.path, "text/plain")

    def log_message(self, fmt, *args):
        sys.stderr.write("%s %s\n" % (self.log_date_time_string(), fmt % args))


def main():
    ap = argparse.ArgumentParser()
    ap.add_argument("--port", type=int, default=int(os.environ.get("TRANSLATE_PORT", "8089")))
    a = ap.parse_args()
    server = ThreadingHTTPServer(("127.0.0.1", a.port), Handler)
    print("translation stand-in on http://127.0.0.1:%d/" % a.port, flush=True)
    server.serve_forever()


if __name__ == "__main__":
    main()
